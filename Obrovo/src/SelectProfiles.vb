' Runs a profile picker dialog. Initialise copies an ADO recordset of profiles into a DataTable
' through a RecordsetAdapter, adds a tick column and binds the table to the grid. Clicking a cell
' keeps at most one row ticked, and the update, rename and delete buttons each act on the first
' ticked row. Rename and delete write through g_oDB and then refill the same table from
' GetProfiles(True); update passes the choice to the open FMain form and closes. Callers read
' Cancelled and SelectedItems after the form closes, so Initialise must run first to set the
' cancelled default.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports ADODB


Public Class SelectProfiles
    ''' <summary>
    ''' Prefixed to each procedure name so error sources read as a chain, such as
    ''' FProfiles.Initialise &lt;-- followed by the failing source.
    ''' </summary>
    Private Const mMOD_NAME As String = "FProfiles"

    ' member variables
    Dim m_oSourceRecordset As ADODB.Recordset
    ''' <summary>
    ''' Set to the chosen profile ID by update, or to the new name by rename; returned by
    ''' SelectedItems.
    ''' </summary>
    Dim m_strSelectedItems As String
    Dim m_clsLayout As New CLayout
    Dim m_fInitialising As Boolean
    ''' <summary>
    ''' True from Initialise until update succeeds, so closing by cancel or by the window frame
    ''' reports a cancel.
    ''' </summary>
    Dim m_fCancelled As Boolean
    Dim m_enuViewType As enuViewType
    Dim m_lPrevItem As Integer
    ''' <summary>
    ''' The adapter and table are shared by Initialise, rename and delete; the table is cleared and
    ''' refilled in place, so its columns, including the tick column, stay bound to the grid.
    ''' </summary>
    Private MyAdapter As New ADODB.RecordsetAdapter
    Private MyTable As New DataTable
    Dim SelectedRowIndex As Integer = 0
    ''' <summary>
    ''' Errors here are not shown to the user; they are re-raised to the caller with this procedure
    ''' name prepended to the source.
    ''' </summary>
    Public Sub Initialise(ByVal strCaption As String, _
                           ByVal oRS As ADODB.Recordset, _
                           Optional ByVal strSelectedItems As String = "")
        Const PROCEDURE As String = mMOD_NAME & ".Initialise"
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String

        On Error GoTo ErrLabel

        m_fCancelled = True
        m_oSourceRecordset = oRS
        MyTable.Clear()
        MyAdapter.Fill(MyTable, m_oSourceRecordset)
        ' Add a new column. Rows that a later refill adds start unticked.
        MyTable.Columns.Add("chkbx", GetType(Boolean)).DefaultValue = False
        Dim ProfileRow As DataRow
        ' Ticks the first row whose trimmed description equals strSelectedItems and stops; rows
        ' before it are set to False. With the default empty string, only a row whose trimmed
        ' description is empty matches.
        For Each ProfileRow In MyTable.Rows
            If ProfileRow("ProfileDesc").ToString().Trim = strSelectedItems Then
                ProfileRow("chkbx") = True
                Exit For
            Else
                ProfileRow("chkbx") = False
            End If
        Next
        ' Commits the tick edits so the table starts with no pending changes.
        MyTable.AcceptChanges()
        grdViewProfiles.DataSource = MyTable
        ' With read-only database access, only select and cancel stay usable.
        If g_oDB.bNoWriteAccess Then
            cmdRename.Enabled = False
            cmdDelete.Enabled = False
        End If
        RecordsNumber.Text = grdViewProfiles.RowCount.ToString + " Records"
' Runs on both the normal and the error path; re-raising here hands the captured error to the
' caller after cleanup.
ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            ' raise the error to the calling procedure
            Err.Raise(Number:=lngErrNum, _
                      Source:=strErrSource, _
                      Description:=strErrDesc)
        End If
        Exit Sub

' Copies the error details into locals because Resume clears the Err object.
ErrLabel:
        lngErrNum = Err.Number
        strErrSource = PROCEDURE & " <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitProc

    End Sub


    ReadOnly Property SelectedItems() As String
        Get
            SelectedItems = m_strSelectedItems
        End Get
    End Property

    ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_fCancelled
        End Get
    End Property

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Const PROCEDURE As String = mMOD_NAME & ".cmdUpdate_Click"
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrLabel


        Dim Selected As New CMousePtr
        Dim ProfileId As String
        Dim ProfileDesc As String = String.Empty
        Dim NumSelected As Integer = 0
        Dim tprofileid As Integer = 0
        ' Takes only the first ticked row, so NumSelected ends as 0 or 1.
        For Each aRow As DataGridViewRow In Me.grdViewProfiles.Rows
            If aRow.Cells("chkbxProfile").Value = True Then
                ProfileId = (aRow.Cells("ID").Value.ToString)
                ProfileDesc = (aRow.Cells("pDesc").Value).ToString
                NumSelected = NumSelected + 1
                tprofileid = Convert.ToInt32(aRow.Cells("ID").Value)
                Exit For
            End If
        Next
        If NumSelected = 0 Then
            ErrorBox("Please select an item.", Text)
        Else
            Dim oMainForm As FMain
            ' Looks up the main form by name among the open forms; if it is not open, the choice
            ' is still recorded and the dialog closes.
            oMainForm = Application.OpenForms.Item("FMain")
            If Not oMainForm Is Nothing Then
                oMainForm.lblProfileDesc.Text = ProfileDesc
                ' The main form receives the numeric ID, while SelectedItems keeps the same ID as
                ' text.
                oMainForm.Initialise(tprofileid)
            End If
            RecordsNumber.Text = grdViewProfiles.RowCount.ToString + " records"
            m_strSelectedItems = ProfileId
            ' Only this path clears the cancelled flag.
            m_fCancelled = False
            Me.Close()
        End If
ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            ' display the message to the user
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        Selected = Nothing
        Exit Sub

ErrLabel:
        lngErrNum = Err.Number
        strErrSource = PROCEDURE & " <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitProc

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Const PROCEDURE As String = mMOD_NAME & ".cmdCancel_Click"
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrLabel
        Dim waiting As New CMousePtr
        RecordsNumber.Text = grdViewProfiles.RowCount.ToString + " records"
        Me.Close()

ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            ' display the message to the user
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        waiting = Nothing
        Exit Sub

ErrLabel:
        lngErrNum = Err.Number
        strErrSource = PROCEDURE & " <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitProc
    End Sub

    Private Sub cmdRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        Const PROCEDURE As String = mMOD_NAME & ".cmdRename_Click"
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String

        Dim oForm As FProfileName
        Dim strName As String
        Dim selected As CMousePtr
        Dim Profileid As String = String.Empty
        Dim ProfileDesc As String = String.Empty
        On Error GoTo ErrLabel
        Dim NumSelected As Integer = 0

        For Each aRow As DataGridViewRow In Me.grdViewProfiles.Rows
            If aRow.Cells("chkbxProfile").Value = True Then
                Profileid = (aRow.Cells("ID").Value.ToString)
                ProfileDesc = (aRow.Cells("pDesc").Value).ToString
                NumSelected = NumSelected + 1
                Exit For
            End If
        Next
        ' If nothing is ticked, Profileid stays empty and the handler returns without any message.
        If Profileid.Length = 0 Then
            Exit Sub
        End If
        Dim ProfileidInt As Integer = Convert.ToInt32(Profileid)
        ' Both tests must hold: ID 0 with Default in its description is refused, while ID 5 named
        ' Default copy can be renamed. And does not short-circuit, so both sides are evaluated.
        If (ProfileDesc.Contains("Default")) And ProfileidInt = 0 Then
            ErrorBox("Unable to modify the Default Profile.", "")
            GoTo ExitProc
        End If

        selected = New CMousePtr

        If NumSelected > 0 Then
            ' create a new instance of the form
            oForm = New FProfileName

            ' initialise it with the current name
            With oForm
                .Initialise(ProfileDesc)
                selected = Nothing

                ' show it as a modal dialog
                .ShowDialog()

                ' if user cancelled then abort
                If .Cancelled Then
                    GoTo ExitProc
                End If

                selected = New CMousePtr

                ' update the list with the new name
                strName = .ProfileName

                ' The parentheses pass a copy of the ID, so the call cannot change ProfileidInt.
                g_oDB.UpdateProfileName((ProfileidInt), strName)

                ' After a rename, SelectedItems holds the new name rather than an ID.
                m_strSelectedItems = strName

                m_oSourceRecordset = g_oDB.GetProfiles(True)
            End With

            ' Refills from a fresh query so the grid shows the saved name; the rows come back
            ' unticked, so the user must tick one again before update.
            MyTable.Clear()
            MyAdapter.Fill(MyTable, g_oDB.GetProfiles(True))
            grdViewProfiles.DataSource = MyTable
            oForm = Nothing
            RecordsNumber.Text = grdViewProfiles.RowCount.ToString + " records"

        End If
ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            ' display the message to the user
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        selected = Nothing
        Exit Sub

ErrLabel:
        lngErrNum = Err.Number
        strErrSource = PROCEDURE & " <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitProc

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Const PROCEDURE As String = mMOD_NAME & ".cmdDelete_Click"
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String

        Dim ProfileIDs() As String
        Dim Selected As CMousePtr
        Dim i As Integer
        Dim sMsg As String
        Dim intProfileID As Integer
        Dim Profileid As String = String.Empty
        Dim ProfileDesc As String = String.Empty
        On Error GoTo ErrLabel
        Dim NumSelected As Integer = 0


        Selected = New CMousePtr
        NumSelected = 0

        For Each aRow As DataGridViewRow In Me.grdViewProfiles.Rows
            If aRow.Cells("chkbxProfile").Value = True Then
                Profileid = (aRow.Cells("ID").Value.ToString)
                ProfileDesc = (aRow.Cells("pDesc").Value).ToString
                NumSelected = NumSelected + 1
                Exit For
            End If
        Next
        ' If nothing is ticked, the handler returns before any confirmation is asked.
        If Profileid.Length = 0 Then
            Exit Sub
        End If
        ProfileIDs = Split(Profileid, "|")
        ' Here the Default guard compares the ID as text, so only the exact string 0 matches,
        ' together with Default in the description.
        If (ProfileDesc.Contains("Default")) And Profileid = "0" Then
            ErrorBox("Unable to delete the Default Profile.", "")
            GoTo ExitProc
        End If
        ' verify the deletion
        sMsg = "You have selected to delete " & _
                NumSelected & " profile" & IIf(NumSelected = 1, ".", "s.") & _
                vbNewLine & vbNewLine & "Are you sure?"
        ' Choosing No returns straight away, before anything is deleted.
        If Not YesNoBox(sMsg, "Delete Profile", False) Then
            Exit Sub
        End If
        ' Runs once for each ticked row counted, which is at most once; Val turns text such as 12
        ' into a number and CInt converts it to an Integer.
        For i = 0 To NumSelected - 1
            sMsg = "Profile " & CStr(i + 1) & " of " & NumSelected & " - "
            intProfileID = CInt(Val(Profileid))
            g_oDB.DeleteProfile((intProfileID))
        Next

        ' Requeries after the delete so the removed profile disappears from the grid.
        MyTable.Clear()
        MyAdapter.Fill(MyTable, g_oDB.GetProfiles(True))
        grdViewProfiles.DataSource = MyTable
        RecordsNumber.Text = grdViewProfiles.RowCount.ToString + " records"

ExitProc:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            ' display the message to the user
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        Selected = Nothing
        Exit Sub

ErrLabel:
        lngErrNum = Err.Number
        strErrSource = PROCEDURE & " <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitProc

    End Sub

    ''' <summary>
    ''' Makes the tick column behave like option buttons: any content click clears every row and
    ''' then ticks the clicked one. A RowIndex of -1 is the header row, so header clicks change
    ''' nothing.
    ''' </summary>
    Private Sub grdViewProfiles_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdViewProfiles.CellContentClick
        If e.RowIndex > -1 Then
            For Each row As DataGridViewRow In Me.grdViewProfiles.Rows
                row.Cells("chkbxProfile").Value = False
            Next
            Me.grdViewProfiles.Rows(e.RowIndex).Cells("chkbxProfile").Value = True
        End If
    End Sub
End Class
