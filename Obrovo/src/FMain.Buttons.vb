' Main-form startup and button handlers for profile-driven invoice reporting. Initialise builds
' the two help viewers, reads a profile into m_oProfile, disables saving when g_oDB reports no
' write access, and then displays the profile. The load and manage-invoices handlers each replace
' the shared g_oDB before opening a modal dialog. Saving gathers the option groups and text
' criteria into a new CProfile, then either overwrites the profile named in lblProfileDesc or adds
' a new one. Every procedure uses the same error pattern: it records the number, a chained source
' and the description, then resumes at ExitProc.
Imports System.Data.OleDb
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports System.Type

Partial Friend Class FMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A zero lProfileID is passed to ReadProfile unchanged. The help viewers are created before
    ''' the profile is read, so they exist even if reading or displaying the profile raises an
    ''' error.
    ''' </summary>
    Public Sub Initialise(Optional ByVal lProfileID As Integer = 0)

        On Error GoTo ErrLabel

        Dim strCaption As String
        Dim strError As String
        Dim strSource As String
        Dim lErrorNumber As Integer

        strCaption = "Invoice Manager - User Instructions"
        m_frmInstructions = New FRichTextBox
        m_frmInstructions.Initialise(strCaption, GetAppPath() & "UserInstructions.rtf", 0, 5000, 10000)

        strCaption = My.Application.Info.Title & " - FAQs"
        m_frmFAQs = New FRichTextBox
        m_frmFAQs.Initialise(strCaption, GetAppPath() & "FAQs.rtf", ContentAlignment.TopCenter, 6000, 10000)

        m_oProfile = New CProfile

        m_oProfile.ReadProfile(lProfileID)

        ' When the database is read-only, only the save button is disabled. Loading profiles and
        ' the business-hours buttons stay available.
        If g_oDB.bNoWriteAccess Then
            cmdSaveProfile.Enabled = False
        End If

        Call DisplayProfile()

' Initialise passes errors on instead of showing them. On Error GoTo 0 comes before Err.Raise so
' that the raised error goes to the caller and not back into ErrLabel. The source reads
' "FMain.Initialise <-- " followed by the inner source, so callers can see the chain of calls.
ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            Err.Raise(lErrorNumber, strSource, strError)
        End If

        Exit Sub

' Err is read here, before Resume ExitProc clears it. Those three values are all that ExitProc has
' to work with.
ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.Initialise" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub

    Private Sub cmdClose_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String
        Dim oMousePtr As CMousePtr

        Me.Close()

' In event handlers, errors are shown to the user with DisplayError rather than raised, because
' there is no caller of our own to receive them.
ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdClose_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub


    Private Sub cmdFAQs_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdFAQs.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String
        Dim oMousePtr As CMousePtr

        Dim strCaption As String

        strCaption = My.Application.Info.Title & " - FAQs"
        ' An open FAQ window is closed and recreated instead of just being brought to the front,
        ' so the RTF file is read again on every click.
        If Not (m_frmFAQs Is Nothing) Then
            m_frmFAQs.Close()
            m_frmFAQs = Nothing
        End If
        ' After the block above, m_frmFAQs is always Nothing, so this branch runs on every click.
        If m_frmFAQs Is Nothing Then
            m_frmFAQs = New FRichTextBox
            m_frmFAQs.Initialise(strCaption, GetAppPath() & "FAQs.rtf", ContentAlignment.TopCenter, 6000, 10000)
            m_frmFAQs.Show()
        End If
        If m_frmFAQs.WindowState = FormWindowState.Minimized Then
            m_frmFAQs.WindowState = FormWindowState.Normal
        End If

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdFAQs_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub
    Private Sub cmdInstructions_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdInstructions.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String

        ' This works the same way as cmdFAQs_Click, but the caption is written out here rather
        ' than built from the application title.
        If Not (m_frmInstructions Is Nothing) Then
            m_frmInstructions.Close()
            m_frmInstructions = Nothing
        End If
        If m_frmInstructions Is Nothing Then
            m_frmInstructions = New FRichTextBox
            m_frmInstructions.Initialise("Invoice Manager - User Instructions", GetAppPath() & "UserInstructions.rtf", 0, 5000, 10000)
            m_frmInstructions.Show()
        End If
        If m_frmInstructions.WindowState = FormWindowState.Minimized Then
            m_frmInstructions.WindowState = FormWindowState.Normal
        End If

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdInstructions_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub

    Private Sub cmdLoadProfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadProfile.Click

        On Error GoTo ErrLabel

        ' Each load replaces the shared g_oDB with a new object. A failure here is shown by
        ' DisplayError.
        g_oDB = New CDatabase
        g_oDB.Initialise()

        Dim rstProfiles As Recordset
        ' The profiles recordset and the current profile description both go to the selection
        ' dialog. The dialog is modal, so this handler does not return until it closes.
        rstProfiles = g_oDB.GetProfiles(True)

        Dim oMousePtr As CMousePtr
        Dim oSelect As New SelectProfiles
        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String

        oForm = New SelectProfiles
        With oForm
            .Initialise(My.Application.Info.Title & " - Select Profile", rstProfiles, lblProfileDesc.Text)
            .ShowDialog()
        End With

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdLoadProfile_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub
    Private Sub cmdManageInvoices_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdManageInvoices.Click

        On Error GoTo ErrLabel

        ' As with loading, g_oDB is replaced, and a failure here is shown by DisplayError.
        g_oDB = New CDatabase
        g_oDB.Initialise()

        Dim rstInvoices As Recordset
        ' The invoices recordset comes from the g_oDB created just above and is handed to the
        ' modal ManageInvoices form.
        rstInvoices = g_oDB.GetInvoices(True)

        Dim frmManageInvoices As New ManageInvoices
        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String


        frmManageInvoices.Initialise(rstInvoices)
        frmManageInvoices.ShowDialog()

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdManageInvoices_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub


    ''' <summary>
    ''' Cuts a |-separated list to 255 characters. Cutting at 256 and then back to just before the
    ''' last | keeps only whole entries: if a | falls at position 256, the result is exactly 255
    ''' characters, and an entry that straddles the limit is dropped whole. With no | in the first
    ''' 256 characters, the list is cut to 255 characters.
    ''' </summary>
    Private Function CutToWholeEntries(ByVal strList As String) As String
        strList = VB.Left(strList, 256)
        ' Example: three 100-character entries joined by | make 302 characters. Within the first
        ' 256 characters the bars are at 101 and 202, so InStrRev returns 202 and the result is
        ' the first 201 characters, which is two whole entries.
        If InStrRev(strList, "|") > 0 Then Return VB.Left(strList, InStrRev(strList, "|") - 1)
        Return VB.Left(strList, 255)
    End Function

    Private Sub cmdSaveProfile_Click(ByVal Sender As Object, _
        ByVal e As System.EventArgs) Handles cmdSaveProfile.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String

        Dim strStdBusHours As String
        Dim lLoop As Integer
        Dim oMousePtr As CMousePtr

        Dim oProf As New CProfile

        ' Each option group stores the index of the first checked button. If none is checked, the
        ' field keeps the value the new CProfile gave it.
        For lLoop = 0 To optRptType.Count() - 1
            If optRptType(CShort(lLoop)).Checked = True Then
                oProf.lRptType = lLoop
                Exit For
            End If
        Next

        For lLoop = 0 To optRptOutputType.Count() - 1
            If optRptOutputType(CShort(lLoop)).Checked = True Then
                oProf.lRptOutput = lLoop
                Exit For
            End If
        Next
        For lLoop = 0 To optSortCriteria.Count() - 1
            If optSortCriteria(CShort(lLoop)).Checked = True Then
                oProf.lSortBy = lLoop
                Exit For
            End If
        Next
        For lLoop = 0 To optBusHours.Count() - 1
            If optBusHours(CShort(lLoop)).Checked = True Then
                oProf.lBusHoursType = lLoop
                Exit For
            End If
        Next

        ' The standard-hours string is built here but is only written to the database in one of
        ' the two save paths below.
        strStdBusHours = ConstructStdBusHours()

        For lLoop = 0 To radRange.Count() - 1
            If radRange(CShort(lLoop)).Checked Then
                oProf.lRangeOption = lLoop
                Exit For
            End If
        Next

        'Get the selection criteria
        With oProf
            ' Each line of the text box becomes one |-separated entry. Trailing blank lines
            ' therefore become empty entries at the end.
            .strAcctIDs = Replace(txtAcctID.Text, Chr(13) & Chr(10), "|")
            If Len((.strAcctIDs)) > 255 Then
                If Not YesNoBox("The selection criteria for the Account IDs exceeds the database limitations and will be truncated when the profile is saved." & vbNewLine & vbNewLine & _
                           "Continue to save the profile?", Me.Text, True) Then
                    ' Answering No leaves the handler without saving anything. No error is
                    ' recorded, so nothing is displayed.
                    GoTo ExitProc
                End If
                .strAcctIDs = CutToWholeEntries(.strAcctIDs)
            End If
            .strFleetIDs = Replace(txtFleetIDs.Text, Chr(13) & Chr(10), "|")
            If Len((.strFleetIDs)) > 255 Then
                If Not YesNoBox("The selection criteria for the Fleet IDs exceeds the database limitations and will be truncated when the profile is saved." & vbNewLine & vbNewLine & _
                           "Continue to save the profile?", Me.Text, True) Then
                    GoTo ExitProc
                End If
                .strFleetIDs = CutToWholeEntries(.strFleetIDs)
            End If
            .strLPNs = Replace(txtLPNs.Text, Chr(13) & Chr(10), "|")
            If Len((.strLPNs)) > 255 Then
                If Not YesNoBox("The selection criteria for the Licence Plate Numbers exceeds the database limitations and will be truncated when the profile is saved." & vbNewLine & vbNewLine & _
                           "Continue to save the profile?", Me.Text, True) Then
                    GoTo ExitProc
                End If
                .strLPNs = CutToWholeEntries(.strLPNs)
            End If
            .strETags = Replace(txtTags.Text, Chr(13) & Chr(10), "|")
            If Len((.strETags)) > 255 Then
                If Not YesNoBox("The selection criteria for the e-Tag Serial Numbers exceeds the database limitations and will be truncated when the profile is saved." & vbNewLine & vbNewLine & _
                           "Continue to save the profile?", Me.Text, True) Then
                    GoTo ExitProc
                End If
                .strETags = CutToWholeEntries(.strETags)
            End If
            .strDateFrom = txtDateFrom.Text
            .strDateTo = txtDateTo.Text
            .strInvoiceFrom = txtInvoiceFrom.Text
            .strInvoiceTo = txtInvoiceTo.Text
        End With

        'See if they want to save to the current profile or create a new profile

        MyTable = New DataTable
        Dim objItem As Object
        Dim rstProfiles As ADODB.Recordset
        ' The current profile is found by matching the trimmed ProfileDesc against the label text.
        ' If several rows match, the last one wins. If none match, lProfileID stays as CProfile
        ' set it, and the code goes straight to creating a new profile.
        rstProfiles = g_oDB.GetProfiles(True)
        MyAdapter.Fill(MyTable, rstProfiles)
        For Each objItem In Me.MyTable.Rows
            If objItem.Item("ProfileDesc").ToString.Trim = lblProfileDesc.Text Then
                oProf.lProfileID = Convert.ToInt32(objItem.Item("ProfileID"))
            End If
        Next
        ' Any non-zero ID counts as True here. Answering No to the question below falls through to
        ' the create-new path rather than cancelling.
        If oProf.lProfileID Then
            If YesNoBox("Would you like to save your changes to the current profile or create a new profile?" & vbNewLine & vbNewLine & "Click Yes to overwrite the current profile." & vbNewLine & "Click No to create a new profile.", Me.Text, True) Then
                'Overwrite profile
                oProf.strProfileDesc = lblProfileDesc.Text
                ' The profile keeps its own business-hours row.
                oProf.lBusHoursID = g_oDB.ReadProfile(oProf.lProfileID).Fields("BusHoursID").Value

                ' The business-hours row is updated using the profile ID, and the profile is then
                ' rewritten using the BusHoursID read just above.
                Call g_oDB.UpdateBusHours(oProf.lProfileID, strStdBusHours, m_strAdvBusDays, m_strAdvNonBusDays)
                Call g_oDB.UpdateProfile(oProf)

                GoTo ExitProc
            End If
        End If

        'Create new profile
        Dim frmProfileName As New FProfileName
        ' The name dialog is shown modally with this form as owner. A cancelled dialog ends the
        ' save with nothing written.
        With frmProfileName
            .Initialise("")
            VB6.ShowForm(frmProfileName, VB6.FormShowConstants.Modal, Me)
            .Dispose()
            If CBool(.Cancelled) Then GoTo ExitProc

            oProf.strProfileDesc = .ProfileName
        End With
        frmProfileName = Nothing

        'Store profile
        oProf.lBusHoursID = g_oDB.AddBusHours(strStdBusHours, m_strAdvBusDays, m_strAdvNonBusDays)

        oProf.lProfileID = g_oDB.AddProfile(oProf)
        ' The label now shows the new name, so the next save will find this profile and offer to
        ' overwrite it.
        lblProfileDesc.Text = oProf.strProfileDesc

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdSaveProfile_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub

    Private Sub cmdSetAdvBusHours_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetAdvBusHours.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String
        Dim oMousePtr As CMousePtr

        ' Any previous business-hours form is closed and a fresh one is built from the current
        ' advanced day strings, then shown modally.
        If Not (m_frmAdvBusHours Is Nothing) Then
            m_frmAdvBusHours.Close()
            m_frmAdvBusHours = Nothing
        End If
        m_frmAdvBusHours = New FBusinessHours
        m_frmAdvBusHours.Initialise(m_strAdvBusDays, m_strAdvNonBusDays)
        m_frmAdvBusHours.ShowDialog()

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdSetAdvBusHours_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub
    Private Sub cmdSetDfltBusHours_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetDfltBusHours.Click

        On Error GoTo ErrLabel

        Dim lErrorNumber As Integer
        Dim strError As String
        Dim strSource As String
        Dim oMousePtr As CMousePtr

        Dim strDefaultBusHours As String
        ' The default comes from the current standard-hours controls, not from any saved profile.
        ' This handler uses the existing g_oDB rather than creating a new one.
        strDefaultBusHours = ConstructStdBusHours()

        g_oDB.SetDefaultBusHours(strDefaultBusHours)

ExitProc:
        On Error Resume Next
        If lErrorNumber Then
            On Error GoTo 0
            DisplayError(Me.Text, lErrorNumber, strSource, strError, False)
        End If
        oMousePtr = Nothing
        Exit Sub

ErrLabel:
        lErrorNumber = Err.Number
        strSource = "FMain.cmdSetDfltBusHours_Click" & " <-- " & Err.Source
        strError = Err.Description
        Resume ExitProc

    End Sub

End Class
