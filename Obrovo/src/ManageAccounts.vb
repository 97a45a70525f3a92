' Shows the rows of an ADO recordset in a grid with a tick column, lets the user tick all, none or
' some of them, and copies the ticked values into a text box on the open FMain form. The caller
' runs Initialise with a caption and a recordset. Initialise requeries the recordset, copies it
' into MyTable and binds the grid, and Load then ticks every row. The update button collects the
' second-column value of each ticked row, one per line, and chooses the FMain text box from that
' column's header text before closing. Each procedure traps errors at ErrLabel, records them, and
' resumes at sXIT: Initialise raises them again to its caller, and the event handlers pass them to
' DisplayError.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Public Class ManageAccounts

   '---------------------------------------------------------------------
   Private Const mMOD_NAME As String = "ManageAccounts"

   ''' <summary>
   ''' Recordset passed to Initialise, kept so it can be requeried and copied into MyTable.
   ''' </summary>
   Private m_oSourceRecordset As ADODB.Recordset
   Private m_strSelectedItems As String

   Private m_clsLayout As New CLayout
   Private m_fInitialising As Boolean
   Private m_fCancelled As Boolean
   Private m_enuViewType As enuViewType
   Private m_lPrevItem As Integer

   ''' <summary>
   ''' MyAdapter fills MyTable, which is both the grid's data source and the basis of every count
   ''' shown in RecordsNumber.
   ''' </summary>
   Dim MyAdapter As ADODB.RecordsetAdapter = New ADODB.RecordsetAdapter
   Dim MyTable As DataTable = New DataTable

   '---------------------------------------------------------------------
   Public Sub Initialise(ByVal strCaption As String, _
                         ByVal oRS As ADODB.Recordset)
      '------------------------------------------------------------------
      '   sets us up ...
      '------------------------------------------------------------------
      Const THIS_PROC As String = "Initialise"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      On Error GoTo ErrLabel

      m_oSourceRecordset = oRS
      ' The Cancelled property reports this value to the caller.
      m_fCancelled = True

      Me.Text = strCaption
      ' Emptied first so a repeated call does not append the new rows after those of an earlier
      ' fill.
      MyTable.Clear()
      ' Requery runs the recordset's command again, so the grid shows current data even if the
      ' recordset was read before.
      m_oSourceRecordset.Requery()
      MyAdapter.Fill(MyTable, m_oSourceRecordset)
      ' For the caption Summary Report only, the table's second column is removed after the fill,
      ' so the column that was third moves to index 1. AcceptChanges marks the loaded rows as
      ' unchanged.
      If strCaption = "Summary Report" Then
         MyTable.Columns.RemoveAt(1)
         MyTable.AcceptChanges()
      End If

      grdViewAccounts.DataSource = MyTable

      ' Count with a singular or plural noun: 1 row gives "1 Record", 7 rows give "7 Records".
      RecordsNumber.Text = MyTable.Rows.Count.ToString() & IIf(MyTable.Rows.Count = 1, " Record", " Records")

sXIT:
      ' Resume Next here stops a failure during clean-up from jumping back to ErrLabel.
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         ' GoTo 0 comes first so that Raise reaches the caller instead of being swallowed by
         ' Resume Next, and this procedure is now part of the source chain.
         Err.Raise(lErrNum, strErrSource, strErrDescription)
      End If
      Exit Sub
ErrLabel:
      ' The error is copied into locals because Resume clears Err. The source becomes
      ' "ManageAccounts.Initialise <-- " followed by the original Err.Source, so each level that
      ' raises it again adds its own name in front.
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   ''' <summary>
   ''' Returns m_strSelectedItems as it stands; the property has no setter.
   ''' </summary>
   Public ReadOnly Property SelectedItems() As String
      '------------------------------------------------------------------
      '   not the cleanest solution but will do for now ...
      '------------------------------------------------------------------
      Get
         SelectedItems = m_strSelectedItems
      End Get
   End Property

   ''' <summary>
   ''' Returns the flag that Initialise sets to True.
   ''' </summary>
   Public ReadOnly Property Cancelled() As Boolean
      '------------------------------------------------------------------
      '   self explanatory I guess
      '------------------------------------------------------------------
      Get
         Cancelled = m_fCancelled
      End Get
   End Property

   '---------------------------------------------------------------------
   Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
      '------------------------------------------------------------------
      '   do nothing but unload the form ...
      '------------------------------------------------------------------
      Const THIS_PROC As String = "cmdCancel_Click"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      On Error GoTo ErrLabel

      Dim oMP As CMousePtr

      ' Created at the start and set to Nothing at sXIT, so it lasts exactly as long as the
      ' handler, on the error path as well.
      oMP = New CMousePtr
      RecordsNumber.Text = MyTable.Rows.Count.ToString() & IIf(MyTable.Rows.Count = 1, " Record", " Records")
      ' Closing here writes nothing to FMain, so its text boxes keep their contents.
      Me.Close()

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   '---------------------------------------------------------------------
   Private Sub cmdSelAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelAll.Click
      Const THIS_PROC As String = "cmdSelAll_Click"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      Dim oMP As CMousePtr
      Dim strKey As String = String.Empty
      On Error GoTo ErrLabel

      oMP = New CMousePtr

      Dim lNum As Integer = 0

      Call SelectAll()

      RecordsNumber.Text = MyTable.Rows.Count.ToString() & IIf(MyTable.Rows.Count = 1, " Record", " Records")

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   ''' <summary>
   ''' Sets the first cell of every grid row, the tick column, to True; used by the Select All
   ''' button and by Load.
   ''' </summary>
   Private Sub SelectAll()
      For Each row As DataGridViewRow In grdViewAccounts.Rows
         row.Cells(0).Value = True
      Next
   End Sub

   '---------------------------------------------------------------------
   Private Sub cmdSelNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelNone.Click
      Const THIS_PROC As String = "cmdSelNone_Click"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      On Error GoTo ErrLabel

      Dim oMP As CMousePtr
      ' Clears the tick in every row; the rows stay in the grid and MyTable's row count does not
      ' change.
      For Each row As DataGridViewRow In grdViewAccounts.Rows
         row.Cells(0).Value = False
      Next

      oMP = New CMousePtr

      RecordsNumber.Text = MyTable.Rows.Count.ToString() & IIf(MyTable.Rows.Count = 1, " Record", " Records")

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   '---------------------------------------------------------------------
   Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
      Const THIS_PROC As String = "cmdUpdate_Click"
      Dim strList As String
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      Dim oMP As CMousePtr
      Dim strPrev As String = String.Empty
      On Error GoTo ErrLabel

      oMP = New CMousePtr

      Dim lNum As Integer = 0
      ' Builds a list of column 1 values from ticked rows, each followed by a pipe. For example,
      ' ticks on rows holding 101 and 205 give "101|205|" with lNum at 2, and strPrev ends as the
      ' last ticked value.
      For Each row As DataGridViewRow In grdViewAccounts.Rows
         ' With Option Strict Off, the Object cell value is compared to True through late binding.
         If row.Cells(0).Value = True Then
            strList &= row.Cells(1).Value.ToString() & "|"
            strPrev = row.Cells(1).Value.ToString()
            lNum += 1
         End If
      Next

      ' More than 10 ticks asks the user to confirm. A False result from YesNoBox leaves before
      ' anything is written, so the form stays open with its ticks intact.
      If lNum > 10 Then
         If Not YesNoBox("To minimise the report generation time, it is recommended that a maximum of 10 attributes be selected." _
                    & vbNewLine & vbNewLine & "Would you like to continue with the " & lNum & " selected attributes?", Me.Text, False) Then
            Exit Sub
         End If
      End If


      ' Because every value ends with a pipe, Split returns one extra empty item: "101|205|"
      ' becomes 101, 205 and an empty string. strTemp is therefore 101, a line break, 205 and two
      ' more line breaks.
      Dim strList2() As String = Split(strList, "|")

      Dim strItem As String
      Dim strTemp As String = String.Empty
      For Each strItem In strList2
         strTemp += strItem & vbCrLf
      Next


      ' Looks FMain up by name among the open forms and gets Nothing when it is not open; nothing
      ' is then written, but this form still closes. The Form result is assigned to FMain without
      ' a cast because Option Strict is Off.
      Dim frmMain As FMain = Application.OpenForms.Item("FMain")

      If frmMain IsNot Nothing Then
         ' The header of the second grid column picks the target box, and the first match wins.
         ' "Account" is matched case-sensitively, the others in lower case, so a header such as
         ' "Fleet ID" fills txtFleetIDs; a header matching none leaves FMain unchanged.
         If grdViewAccounts.Columns(1).HeaderText.ToString().Contains("Account") Then
            frmMain.txtAcctID.Text = strTemp
         ElseIf grdViewAccounts.Columns(1).HeaderText.ToString().ToLower().Contains("fleet") Then
            frmMain.txtFleetIDs.Text = strTemp
         ElseIf grdViewAccounts.Columns(1).HeaderText.ToString().ToLower().Contains("tag") Then
            frmMain.txtTags.Text = strTemp
         ElseIf grdViewAccounts.Columns(1).HeaderText.ToString().ToLower().Contains("lpn") Then
            frmMain.txtLPNs.Text = strTemp
         End If
      End If

      RecordsNumber.Text = MyTable.Rows.Count.ToString() & IIf(MyTable.Rows.Count = 1, " Record", " Records")

      Me.Close()

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   '---------------------------------------------------------------------
   Private Sub FSelectRecords_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
      ' Error sources name this handler Form_Resize, not the Sub's own name.
      Const THIS_PROC As String = "Form_Resize"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      On Error GoTo ErrLabel

      Dim oMP As CMousePtr

      oMP = New CMousePtr

      If (Not m_fInitialising) Then
      End If

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   '---------------------------------------------------------------------
   Private Sub FSelectRecords_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
      Const THIS_PROC As String = "Form_Load"
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      On Error GoTo ErrLabel

      Dim oMP As CMousePtr

      oMP = New CMousePtr

      ' Read by the resize handler.
      m_fInitialising = True

      ' Starts with every row ticked. Only rows already bound by Initialise exist to tick, so
      ' Initialise must run before the form is shown.
      Call SelectAll()

sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub

   '---------------------------------------------------------------------
   Private Sub FSelectRecords_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
      Dim lErrNum As Integer
      Dim strErrSource As String
      Dim strErrDescription As String
      Dim KeyCode As Short = eventArgs.KeyCode
      ' KeyData carries modifier flags above the key code, and integer division by &H10000 moves
      ' them down: Shift gives 1, Control 2, Alt 4, and Ctrl+Shift gives 3.
      Dim Shift As Short = eventArgs.KeyData \ &H10000
      Const THIS_PROC As String = "Form_KeyDown"
      On Error GoTo ErrLabel

      Dim oMP As CMousePtr

      oMP = New CMousePtr

      Select Case KeyCode
         Case System.Windows.Forms.Keys.Return
         Case System.Windows.Forms.Keys.Space
      End Select
sXIT:
      On Error Resume Next
      If lErrNum <> 0 Then
         On Error GoTo 0
         DisplayError(Me.Text, _
                      lErrNum, _
                      strErrSource, _
                      strErrDescription, _
                      False)
      End If
      oMP = Nothing
      Exit Sub
ErrLabel:
      Select Case Err.Number
         Case Else
            lErrNum = Err.Number
            strErrSource = mMOD_NAME & "." & THIS_PROC & " <-- " & Err.Source
            strErrDescription = Err.Description
      End Select
      Resume sXIT
   End Sub


End Class
