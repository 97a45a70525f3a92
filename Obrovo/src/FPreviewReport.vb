' Shows the rows of an ADODB recordset in a grid, with a caption and a record count. Initialise
' must be called with an open recordset, because it reads that recordset at once. It requeries the
' recordset, copies its rows into a DataTable bound to the grid, and sets the count label. Every
' handler traps errors the same way: ErrHandler copies the Err fields, and ErrExit then re-raises
' them to the caller (Initialise) or shows them with DisplayError.
Option Strict Off
Option Explicit On
Imports ADODB

Public Class FPreviewReport
#Region "Preview report"
	''' <summary>
	''' Put in front of Err.Source by every handler, so errors build a chain such as
	''' "FPreviewReport.Initialise &lt;-- original source".
	''' </summary>
	Private Const mMOD_NAME As String = "FPreviewReport"

	Private m_oSourceRecordset As ADODB.Recordset
	Private m_strSelectedItems As String
	Private m_clsLayout As New CLayout
	Private m_fInitialising As Boolean
	Private m_fCancelled As Boolean
    Private m_enuViewType As MGlobal.enuViewType
	Private m_lPrevItem As Integer
    ''' <summary>
    ''' The adapter fills MyTable, which is the grid's data source; both are created once and reused
    ''' by each Initialise call.
    ''' </summary>
    Private MyAdapter As New ADODB.RecordsetAdapter
    Private MyTable As New DataTable

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

	Public Sub Initialise(ByVal strCaption As String, ByVal oRS As ADODB.Recordset)
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		m_oSourceRecordset = oRS
		' Initialise sets the flag that Cancelled reports to True.
		m_fCancelled = True

		'set the window caption to reflect the type of records being loaded
        Me.Text = strCaption

        ' Fill adds rows to what is already in the table, so clearing first stops a second
        ' Initialise call from showing the earlier rows twice.
        MyTable.Clear()
        ' Runs the recordset's query again, so the grid shows current data rather than what was
        ' read when the recordset was first opened.
        m_oSourceRecordset.Requery()
        MyAdapter.Fill(MyTable, m_oSourceRecordset)
        grdViewAccounts.DataSource = MyTable

        If strCaption = "Summary Report" Then
        End If
        ' For example, 12 grid rows give "12 Records".
        RecordsNumber.Text = grdViewAccounts.RowCount.ToString & " Records"

' On Error GoTo 0 comes before the raise, so Resume Next does not swallow the error and it reaches
' the caller.
ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNumber, sErrSource, sErrDescription)
		End If
		Exit Sub

' The Err fields are copied here because Resume clears the Err object.
ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".Initialise <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Sub
	Public ReadOnly Property SelectedItems() As String
		Get
			SelectedItems = m_strSelectedItems
		End Get
	End Property
	Public ReadOnly Property Cancelled() As Boolean
		Get
			Cancelled = m_fCancelled
		End Get
	End Property

    Private Sub FSelectRecords_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lErrNumber As Integer
        Dim sErrSource As String
        Dim sErrDescription As String
        On Error GoTo ErrHandler

        ' Held for the whole handler and released at ErrExit on both the normal path and the error
        ' path.
        Dim pPointer As New CMousePtr
        m_fInitialising = True

ErrExit:
        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrNumber, sErrSource, sErrDescription, False)
        End If
        pPointer = Nothing
        Exit Sub

ErrHandler:
        lErrNumber = Err.Number
        sErrSource = mMOD_NAME & ".Form_Load <-- " & Err.Source
        sErrDescription = Err.Description
        Resume ErrExit
    End Sub

    Private Sub FSelectRecords_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim lErrNumber As Integer
        Dim sErrSource As String
        Dim sErrDescription As String
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing by &H10000 moves the modifier bits down to the low bits: Shift gives 1, Control
        ' 2, Alt 4, so Ctrl+Return gives 2.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        On Error GoTo ErrHandler

        Dim pPointer As New CMousePtr

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Space
        End Select

        ' The record count is set again after each key press.
        RecordsNumber.Text = grdViewAccounts.RowCount.ToString & " Records"

ErrExit:
        On Error Resume Next
        If lErrNumber <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrNumber, sErrSource, sErrDescription, False)
        End If
        pPointer = Nothing
        Exit Sub

ErrHandler:
        lErrNumber = Err.Number
        sErrSource = mMOD_NAME & ".Form_KeyDown <-- " & Err.Source
        sErrDescription = Err.Description
        Resume ErrExit
    End Sub

	Private Sub cmdClose_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Dim lErrNumber As Integer
		Dim sErrSource As String
		Dim sErrDescription As String
		On Error GoTo ErrHandler

		Me.Close()

ErrExit:
		On Error Resume Next
		If lErrNumber <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lErrNumber, sErrSource, sErrDescription, False)
		End If
		Dim pPointer As CMousePtr = Nothing
		Exit Sub

ErrHandler:
		lErrNumber = Err.Number
		sErrSource = mMOD_NAME & ".cmdClose_Click <-- " & Err.Source
		sErrDescription = Err.Description
		Resume ErrExit
	End Sub
#End Region 'preview report
End Class
