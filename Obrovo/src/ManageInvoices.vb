' Lists invoices from g_oDB.GetInvoices(True) in a grid bound to MyTable, and lets the user import
' invoice files, archive checked invoices into per-account folders, or delete them. Initialise
' must run first to fill MyTable. Each handler then refills or edits that same table, rebinds the
' grid and rewrites the record-count label. Checked rows are those whose first grid cell is True;
' their "ID" values are joined with "|" and split back into arrays. Import adds each chosen path
' to strSelectedFiles_a, and archiving copies only from those stored paths. Every procedure routes
' errors through a PROC_ERR/PROC_EXIT pair that prefixes its own name to the error source.
Imports System.IO
Imports System.Data.OleDb

Friend Class ManageInvoices

	Inherits System.Windows.Forms.Form
	' ** Module Constants **
	' *************************************************************************************
	Private Const mMOD_NAME As String = "FInvoices"	  ' Module name
	Private table As New DataTable
	' ** Module Static Variables **
	' *************************************************************************************
	Private m_oSourceRecordset As ADODB.Recordset
	Private m_strSelectedItems As String
	Private m_oNonMousePtr As CNonMousePtr

	Private m_clsLayout As New CLayout
	Private m_fInitialising As Boolean
	Private m_fCancelled As Boolean	 ' Flag to indicate if form was cancelled
	Private m_enuViewType As enuViewType
	Private m_lPrevItem As Integer	  ' Absolute item index
	''' <summary>
	''' Copies the rows of an ADODB Recordset into MyTable through Fill, so the grid can bind to a
	''' DataTable.
	''' </summary>
	Private MyAdapter As New ADODB.RecordsetAdapter
	''' <summary>
	''' The grid's data source, shared by every handler; archive and delete remove rows here instead
	''' of reloading from the database.
	''' </summary>
	Private MyTable As New DataTable
	''' <summary>
	''' The oRS argument is kept in m_oSourceRecordset, but the grid is filled from a fresh
	''' GetInvoices(True) result that replaces the local oRS.
	''' </summary>
	Public Sub Initialise(ByVal oRS As ADODB.Recordset)
		Dim lngErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo PROC_ERR
		m_oSourceRecordset = oRS
		'Set Grid Source (+label)
		m_fCancelled = True

		'populate dataadapter and table
		oRS = g_oDB.GetInvoices(True)
		' Clearing first makes the grid reflect only this fetch.
		MyTable.Clear()
		MyAdapter.Fill(MyTable, oRS)
		grdViewInvoices.DataSource = MyTable

		' IIf picks the noun from the count, so 1 gives "1 Record" and 3 gives "3 Records".
		RecordsNumber.Text = grdViewInvoices.RowCount.ToString & IIf(grdViewInvoices.RowCount = 1, " Record", " Records")
' On Error Resume Next stops cleanup from looping back to PROC_ERR, and On Error GoTo 0 lets the
' stored error leave this method through Err.Raise.
PROC_EXIT:
		On Error Resume Next
		If lngErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lngErrNum, strErrSource, strErrDesc)
		End If
		Exit Sub
' Saves the error details and builds a chain of sources, so a source "X" becomes
' "FInvoices.Initialise <-- X". Resume PROC_EXIT clears the active error before it is raised
' again.
PROC_ERR:
		Select Case Err.Number
			Case Else
				lngErrNum = Err.Number
				strErrSource = "FInvoices.Initialise <-- " & Err.Source
				strErrDesc = Err.Description
		End Select
		Resume PROC_EXIT
	End Sub
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
	''' <summary>
	''' Closes the form; any error is shown to the user through DisplayError instead of being
	''' raised.
	''' </summary>
	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Dim lngErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		Dim oCancel As CMousePtr

		On Error GoTo PROC_ERR

		Close()

PROC_EXIT:
		On Error Resume Next
		If lngErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
		End If
		oCancel = Nothing
		Exit Sub

PROC_ERR:
		Select Case Err.Number

			Case Else
				lngErrNum = Err.Number
				strErrSource = "FInvoices.cmdClose_Click <-- " & Err.Source
				strErrDesc = Err.Description
		End Select
		Resume PROC_EXIT
	End Sub

	Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
		On Error GoTo PROC_ERR

		Dim lngErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		Dim oFile As FImportFile
		Dim oCancel As CMousePtr
		Dim strFilePath As String
		Dim ocom As CCommonDlg = New CCommonDlg
		Dim objOpenFileDialog As New OpenFileDialog
		Dim dlgResult As DialogResult
		Dim intCurrFile As Integer
		Dim intSuccessfullCount As Integer
		Dim intTotalFiles As Integer
		' Multiselect lets several files be imported in one click; the first filter entry is
		' labelled with the application's company name.
		With objOpenFileDialog
			.Multiselect = True
			.Title = "Import Invoice File..."
			.Filter = My.Application.Info.CompanyName & " Invoice Files (*.raw;*.txt)|*.raw;*.txt|" & _
						"Text Files (*.txt)|*.txt|Raw Data Files (*.raw)|*.raw|" & _
						"All Files (*.*)|*.*"
		End With
		dlgResult = objOpenFileDialog.ShowDialog
        On Error GoTo PROC_ERR

        If dlgResult = DialogResult.OK Then
			' Each selected file goes through its own modal FImportFile dialog, one after another.
			For Each strFile As String In objOpenFileDialog.FileNames
				strFilePath = strFile
				' The path is stored whether or not the import succeeds, and cmdArchive later
				' copies from these stored paths.
				Call strSelectedFiles_a.Add(strFile)
				intTotalFiles = objOpenFileDialog.FileNames.Length
				intCurrFile = intCurrFile + 1

				' Run the import process
				oFile = New FImportFile
				With oFile
					' The prefix shows progress, for example "File 2 of 3 - " for the second of
					' three files.
					Call .Initialise(enuImportMode.enuImportFile, strFilePath, Nothing, "File " & intCurrFile & " of " & intTotalFiles & " - ", "", "|")
					Call .ShowDialog()

					'populate dataadapter and table
					m_oSourceRecordset = g_oDB.GetInvoices(True)
					MyTable.Clear()
					MyAdapter.Fill(MyTable, g_oDB.GetInvoices(True))
					grdViewInvoices.DataSource = MyTable
					If .SuccessfullyCompleted Then
						intSuccessfullCount = intSuccessfullCount + 1
					Else
						' The prompt appears only when files remain. If file 1 of 3 fails it asks
						' about "the remaining 2 invoices"; if file 2 of 3 fails it asks about
						' "the remaining invoice".
						If intCurrFile < intTotalFiles And intTotalFiles > 1 Then
							If Not YesNoBox("Would you like to import the remaining " & IIf(intTotalFiles - intCurrFile = 1, "invoice", intTotalFiles - intCurrFile & " invoices") & "?", Me.Text, True) Then
								' The record count is updated before this jump, and the success
								' summary still runs.
								RecordsNumber.Text = grdViewInvoices.RowCount.ToString & IIf(grdViewInvoices.RowCount = 1, " Record", " Records")
								GoTo PROC_EXIT
							End If
						End If
					End If
				End With
				' Each dialog is disposed before the next file's dialog is created.
				oFile.Dispose()
			Next strFile
			intCurrFile = 0
		End If
		RecordsNumber.Text = grdViewInvoices.RowCount.ToString & IIf(grdViewInvoices.RowCount = 1, " Record", " Records")
PROC_EXIT:
		On Error Resume Next
		If lngErrNum <> 0 Then
			On Error GoTo 0
			DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
		End If
		' Also covers the exit through GoTo PROC_EXIT, where the loop's own Dispose call was
		' skipped.
		If oFile IsNot Nothing Then oFile.Dispose()
		oCancel = New CMousePtr
		m_oSourceRecordset = g_oDB.GetInvoices(True)
		' The summary appears only if at least one import succeeded. One file gives the
		' single-file text; otherwise it reads, for example, "Successfully imported 2 of the 3
		' selected files."
		If intSuccessfullCount > 0 Then
			If intTotalFiles = 1 Then
				MessageBox.Show("The selected file was successfully imported.", "Obrovo Invoice Manager V4.0.2")
			Else
				MessageBox.Show("Successfully imported " & intSuccessfullCount & " of the " & intTotalFiles & " selected files.", "Obrovo Invoice Manager V4.0.2")
			End If
		End If
		oCancel = Nothing
		Exit Sub

PROC_ERR:
		Select Case Err.Number
			' This error is not recorded, so the method ends without showing any error.
			Case 32755
				'Ignore
			Case 20476	'Continue, just cancelt import
				' The message is shown, and then Resume runs the statement that raised the error
				' again.
				DisplayError(Me.Text, vbObjectError, "", Err.Description, False)
				Resume
			Case Else
				lngErrNum = Err.Number
				strErrSource = "FInvoices.cmdImport_Click <-- " & Err.Source
				strErrDesc = Err.Description
		End Select
		Resume PROC_EXIT
	End Sub

	''' <summary>
	''' Copies each checked invoice's stored import file into Archives/&lt;AccNumber&gt;/ under the
	''' application folder. It keeps a .bak copy of any file it replaces, then removes the archived
	''' rows from MyTable and their details from the database.
	''' </summary>
	Private Sub cmdArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArchive.Click
		On Error GoTo PROC_ERR
		Dim lngErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		Dim strIDs As String = String.Empty
		Dim invoiceArray As String()
		Dim oCancel As CMousePtr
		Dim strFileName As String = String.Empty
		Dim fileexists As Boolean = False
		Dim idarray() As String
		Dim strInvIDs As String = String.Empty
		Dim count As Integer = 0
		Dim dgvrow As DataGridViewRow
		Dim intRowLoop As Integer = 0

		' An empty grid has nothing to archive, so the user is told to import first.
		If grdViewInvoices.RowCount = 0 Then
			MessageBox.Show("Please import an invoice !")
			Exit Sub
		End If

		'Display no the amount of selectable by following code
		Dim s As String
		Dim n As Integer
		' IDs are joined with a trailing "|", so IDs 5 and 9 give "5|9|".
		For Each dgvrow In grdViewInvoices.Rows
			If dgvrow.Cells(0).Value = True Then
				strIDs = strIDs & dgvrow.Cells.Item("ID").Value.ToString & "|"
				count += 1
			End If
		Next
		If strIDs.Length = 0 Then
			Exit Sub
		End If
		invoiceArray = Split(strIDs, "|")

		If YesNoBox("You have selected to archive " & count & " invoice" & IIf(count = 1, ".", "s.") & vbCrLf & vbCrLf & "Are you sure?", "Archive Invoice", False) Then
		Else
			Exit Sub
		End If

        ' A checked row is archived from a stored path only when that path's text contains the
        ' row's Fname value.
        For Each filenames In strSelectedFiles_a
            strFileName = filenames

            For Each dgvrow In grdViewInvoices.Rows
                If dgvrow.Cells(0).Value = True Then
                    'if statement checking for file similar to grid file
                    If strFileName.Contains(dgvrow.Cells.Item("Fname").Value.ToString) Then

                        Dim strAccno As String = dgvrow.Cells.Item("AccNumber").Value.ToString
                        Dim strFileTitle As String = dgvrow.Cells.Item("Fname").Value.ToString
                        Dim strEndDate As String = dgvrow.Cells.Item("Edate").Value.ToString

                        ' When "_" is missing (-1) or sits before index 4, the title drops its
                        ' first 4 and last 4 characters; a 14-character "abcdREPORT.raw" gives
                        ' "REPORT". A one-digit day or month is then padded and the date
                        ' reordered: "d/m/yyyy" becomes "0d/m/yyyy", then "0d/0m/yyyy", then
                        ' "yyyy0m0d". The final title is "REPORT_yyyy0m0d.txt".
                        If strFileTitle.IndexOf("_") < 4 Then
                            'find start and end index for the file name
                            strFileTitle = strFileTitle.Substring(4, strFileTitle.Length - 8)
                            'dates convertion to FA standards
                            If (strEndDate.IndexOf("/") < 2) Then
                                strEndDate = "0" & strEndDate
                            End If
                            If (strEndDate.LastIndexOf("/") < 5) Then
                                strEndDate = strEndDate.Substring(0, 3) & "0" & strEndDate.Substring(3, 6)
                            End If
                            strEndDate = strEndDate.Substring(6, 4) & strEndDate.Substring(3, 2) & strEndDate.Substring(0, 2)

                            strFileTitle = strFileTitle & "_" & strEndDate & ".txt"
                        End If

                        ' Three cases follow: the archive file already exists, so it is replaced
                        ' and kept as a backup; the folder exists without the file, so the file is
                        ' copied in; or the folder is missing, so it is created and the file
                        ' copied.
                        If Directory.Exists(My.Application.Info.DirectoryPath & "/Archives/" & strAccno) Then
                            If File.Exists(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle) Then
                                ' The backup name strips the last 4 characters (".txt") and adds
                                ' ".bak".
                                Dim strBakFilename As String = My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle.Substring(0, strFileTitle.Length - 4) & ".bak"

                                ' The old backup is deleted first because Rename cannot move a
                                ' file onto an existing path.
                                If File.Exists(strBakFilename) Then
                                    My.Computer.FileSystem.DeleteFile(strBakFilename)
                                End If
                                ' The new copy is written to "<title>temp". The current archive is
                                ' then renamed to .bak and the temp file renamed into its place,
                                ' and both get the current time as their write time.
                                My.Computer.FileSystem.CopyFile(strFileName, My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle & "temp", True)
                                fileexists = True
                                ' An ID is recorded only after its file was copied, so only
                                ' archived rows are removed later.
                                strInvIDs = strInvIDs & dgvrow.Cells.Item("ID").Value.ToString & "|"
                                Rename(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, strBakFilename) 'File change final datestamp
                                File.SetLastWriteTime(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle.Substring(0, strFileTitle.Length - 4) & ".bak", DateTime.Now)
                                Rename(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle & "temp", My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle) 'Temp file final datestamp
                                File.SetLastWriteTime(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, DateTime.Now)
                            Else
                                My.Computer.FileSystem.CopyFile(strFileName, My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, True)
                                File.SetLastWriteTime(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, DateTime.Now)
                                fileexists = True
                                strInvIDs = strInvIDs & dgvrow.Cells.Item("ID").Value.ToString & "|"
                            End If
                        Else
                            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "/Archives/" & strAccno)
                            My.Computer.FileSystem.CopyFile(strFileName, My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, True)
                            File.SetLastWriteTime(My.Application.Info.DirectoryPath & "/Archives/" & strAccno & "/" & strFileTitle, DateTime.Now)
                            fileexists = True
                            strInvIDs = strInvIDs & dgvrow.Cells.Item("ID").Value.ToString & "|"
                        End If
                    End If
                    If fileexists = True Then
                        fileexists = False
                    End If
                End If
            Next
        Next
        'hide from grid view archived items
        idarray = Split(strInvIDs, "|")
        invoiceArray = Split(strInvIDs, "|")
        count = invoiceArray.Length - 1
        grdViewInvoices.DataSource = MyTable
        ' For each ID, the first matching row is deleted. AcceptChanges then commits the delete
        ' before the next ID is searched for.
        For intRowLoop = 0 To idarray.Length - 1
            For Each _dataRow As DataRow In MyTable.Rows
                If idarray(intRowLoop) = _dataRow("ID").ToString Then
                    _dataRow.Delete()
                    Exit For
                End If
            Next
            MyTable.AcceptChanges()
        Next

        'remove invoice details
        For intRowLoop = 0 To count - 1
            s = "Invoice " & intRowLoop + 1 & " of " & count & " - "
            n = Val(invoiceArray(intRowLoop))
            g_oDB.RemoveInvoiceDetails(n, Nothing)

        Next
        grdViewInvoices.DataSource = MyTable
        MessageBox.Show(count & " invoice has been archived successfully to " & My.Application.Info.DirectoryPath & "\Archives\", "Archiving Invoices")
        RecordsNumber.Text = grdViewInvoices.RowCount.ToString & IIf(grdViewInvoices.RowCount = 1, " Record", " Records")
PROC_EXIT:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        oCancel = Nothing
        Exit Sub

PROC_ERR:
        Select Case Err.Number
            Case Else
                lngErrNum = Err.Number
                strErrSource = "FInvoices.cmdArchive_Click <-- " & Err.Source
                strErrDesc = Err.Description
        End Select
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' Removes the checked invoices from the database after confirmation, then drops their rows
    ''' from MyTable.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lngErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo PROC_ERR
        Dim strIDs As String = String.Empty
        Dim invoiceArray As String()
        Dim i As Integer
        Dim s As String
        Dim n As Integer
        Dim oCMP As CMousePtr
        Dim count As Integer = 0
        Dim selectedrows As Integer = grdViewInvoices.Rows.GetRowCount(DataGridViewElementStates.Selected)
        oCMP = New CMousePtr
        Dim dgvrow As DataGridViewRow
        If grdViewInvoices.RowCount = 0 Then
            MessageBox.Show("Please import an invoice !")
            Exit Sub
        End If
        ' Checked rows are collected the same way as in cmdArchive_Click, as "ID|" pieces joined
        ' together.
        For Each dgvrow In grdViewInvoices.Rows
            If dgvrow.Cells(0).Value = True Then
                strIDs = strIDs & dgvrow.Cells.Item("ID").Value.ToString & "|"
                count += 1
            End If
        Next
        If strIDs.Length = 0 Then
            Exit Sub
        End If
        invoiceArray = Split(strIDs, "|")

        If YesNoBox("You have selected to delete " & count & " invoice" & IIf(count = 1, ".", "s.") & vbCrLf & vbCrLf & "Are you sure?", "Delete Invoice", False) Then
        Else
            Exit Sub
        End If
        ' Looping to count - 1 skips the empty element left after the trailing "|". The database
        ' rows are removed before the grid rows, so an error here goes to PROC_EXIT with the grid
        ' unchanged.
        For i = 0 To count - 1
            s = "Invoice " & i + 1 & " of " & count & " - "
            n = Val(invoiceArray(i))
            g_oDB.RemoveInvoiceDetails(n, Nothing)
        Next

        'hide the grid view of deleted invoice
        For i = 0 To invoiceArray.Length - 1
            For Each _dataRow As DataRow In MyTable.Rows
                If invoiceArray(i) = _dataRow("ID").ToString Then
                    _dataRow.Delete()
                    Exit For
                End If
            Next
            MyTable.AcceptChanges()
        Next
        grdViewInvoices.DataSource = MyTable
        RecordsNumber.Text = grdViewInvoices.RowCount.ToString & IIf(grdViewInvoices.RowCount = 1, " Record", " Records")

PROC_EXIT:
        On Error Resume Next
        If lngErrNum <> 0 Then
            On Error GoTo 0
            DisplayError(Me.Text, lngErrNum, strErrSource, strErrDesc, False)
        End If
        Exit Sub

PROC_ERR:
        Select Case Err.Number
            Case Else
                lngErrNum = Err.Number
                strErrSource = "FInvoices.cmdDelete_Click <-- " & Err.Source
                strErrDesc = Err.Description
        End Select
        Resume PROC_EXIT
    End Sub

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
End Class
