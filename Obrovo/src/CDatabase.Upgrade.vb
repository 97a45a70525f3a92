' Upgrades the application's database schema and answers invoice and account range queries for
' trip reports, all through the shared ADODB connection moConn. UpgradeDatabase looks for a
' SystemSetting table with an ADOX catalog. If it finds one, it applies version-specific steps
' keyed on the stored Version value. If not, it creates that table and applies a first-time
' upgrade inside a single transaction. The query functions return comma-separated lists or text
' ranges, and CreateInvoiceWhere turns GetTripInvoices output into an SQL IN clause. Every public
' routine records an error's number, source and description, resumes at its exit label, and
' re-raises with its own name prefixed to the source.
Imports ADODB
Imports ADOX
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class CDatabase
    ''' <summary>
    ''' Text column widths for the eTag details table; eflFleetID's 30 matches the Text(30) that
    ''' UpgradeDatabase gives eTagDetails.FleetId.
    ''' </summary>
    Private Enum enuFldLenETagTable
        eflAcctNo = 20
        efleTagSerial = 50
        eflLPN = 10
        eflState = 5
        eflFleetID = 30
    End Enum


    ''' <summary>
    ''' Members are numbered consecutively from 0, so [_Count] equals the 34 real entries and can
    ''' size arrays indexed by this enum; prefixes group fields by record section (HDR, ACCT, TRIP,
    ''' FEE, DAY, FILE).
    ''' </summary>
    Public Enum enuFieldRef
        efrHDR_Ver = 0
        efrACCT_AcctNo
        efrACCT_InvNo
        efrACCT_InvEndDate
        efrACCT_InvStartDate
        efrTRIP_ETag
        efrTRIP_CostDate
        efrTRIP_Cost
        efrTRIP_CostGST
        efrTRIP_LPN
        efrTRIP_LPNState
        efrTRIP_FleetID
        efrTRIP_TollWay
        efrTRIP_GantryStart
        efrTRIP_GantryEnd
        efrTRIP_EndDate
        efrFEE_CostDate
        efrFEE_Cost
        efrFEE_CostGST
        efrFEE_FeeDesc
        efrFEE_FeeReason
        efrFEE_FeeType
        efrFEE_FeeTypeData
        efrDAY_CostDate
        efrDAY_Cost
        efrDAY_CostGST
        efrDAY_LPN
        efrDAY_LPNState
        efrFILE_HdrVersion
        efrFILE_Section
        efrFILE_Version
        efrFILE_FieldName
        efrFILE_FieldPos
        efrFILE_SourceSystem
        [_Count]
    End Enum

    ''' <summary>
    ''' [_Count] is 3, the number of business-hours variants before it.
    ''' </summary>
    Public Enum enuBusHoursType
        ebhStdBusHours
        ebhAdvBusHours
        ebhAdvNonBusDays
        [_Count]
    End Enum

    ''' <summary>
    ''' Returns Not bError. That is True after a normal pass through either branch, and the Boolean
    ''' default False when the write check fails before the first-time upgrade. Any runtime error is
    ''' re-raised to the caller instead of being returned.
    ''' </summary>
    Public Function UpgradeDatabase() As Boolean

        On Error GoTo UpgradeDatabase_Error

        Dim strSQL As String
        Dim oRS As ADODB.Recordset
        Dim strVersion As String
        Dim oCat As ADOX.Catalog
        Dim oTable As ADOX.Table
        Dim bTransPending As Boolean = False
        Dim bError As Boolean = False
        Dim bExists As Boolean
        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        'Scan the tables and determine if we have a SystemSetting Table
        oCat = CreateObject("ADOX.Catalog")
        ' The catalog reads table metadata over the same open connection that all later SQL uses.
        oCat.ActiveConnection = moConn
        For Each oTable In oCat.Tables
            ' Only objects of type TABLE count, so a view or system object named SystemSetting
            ' would not stop the first-time upgrade.
            If oTable.Type = "TABLE" And oTable.Name = "SystemSetting" Then
                bExists = True
                Exit For
            End If
        Next oTable

        'Perform upgrade depending on current version...
        If bExists = True Then
            strSQL = "SELECT SystemSettingValue FROM SystemSetting WHERE SystemSettingName = 'Version'"

            oRS = moConn.Execute(strSQL)

            With oRS
                If Not .EOF Then
                    ' CheckWriteAccess shows its own warning and sets mbNoWriteAccess on failure;
                    ' here its result isn't tested, so the version steps below still run.
                    CheckWriteAccess()
                    strVersion = .Fields(0).Value
                    ' Each known old version is brought straight to 3.0.0 and stamped. These
                    ' statements run outside any transaction, so a failure part way leaves the
                    ' earlier steps applied and the old version string in place.
                    Select Case strVersion
                        Case "2.0.0", "2.1.0"
                            strSQL = "UPDATE FileFormat Set FieldPos = 11 Where MIHSection = 'MIH004' And FieldName = 'Cost';"
                            moConn.Execute(strSQL)
                            strSQL = "ALTER TABLE eTagDetails ALTER COLUMN FleetId Text(30)"
                            moConn.Execute(strSQL)
                            strSQL = "UPDATE SystemSetting Set SystemSettingValue = '3.0.0' Where SystemSettingName = 'Version';"
                            moConn.Execute(strSQL)
                            ' Lets the form process pending messages after the schema changes.
                            Application.DoEvents()
                        Case "2.1.1"
                            strSQL = "ALTER TABLE eTagDetails ALTER COLUMN FleetId Text(30)"
                            moConn.Execute(strSQL)
                            strSQL = "UPDATE SystemSetting Set SystemSettingValue = '3.0.0' Where SystemSettingName = 'Version';"
                            moConn.Execute(strSQL)
                            Application.DoEvents()
                        Case "3.0.0"
                            'End as database is up to date
                        Case Else
                            MsgBox("Unknown database version detected: " & strVersion)
                    End Select

                End If
                .Close()
            End With
            oRS = Nothing
        Else
            ' With no SystemSetting table, the database is treated as predating versioning, and
            ' write access is confirmed before any change is attempted.
            If CheckWriteAccess() = False Then
                MsgBox("TIM is unable to upgrade the database.  Please ensure that you have write access to the application folder or contact your Administrator to do this.", MsgBoxStyle.Critical, "Unable to upgrade database...")
                Exit Function
            End If
            'Append a new SystemSetting table
            moConn.BeginTrans()
            ' bError is set before the first statement, so any failure up to the commit leaves it
            ' True; bTransPending tells the error handler to roll back.
            bTransPending = True
            bError = True
            strSQL = "CREATE TABLE SystemSetting (SystemSettingName TEXT(20), SystemSettingValue TEXT(50), CONSTRAINT [PK_SystemSettingName] PRIMARY KEY ([SystemSettingName]));"
            moConn.Execute(strSQL)

            ' The stored version comes from strApplicationVersion, and the next run reads it in
            ' the Select Case above.
            strSQL = "INSERT INTO SystemSetting (SystemSettingName, SystemSettingValue) VALUES ('Version', '" & strApplicationVersion & "');"
            moConn.Execute(strSQL)

            strSQL = "UPDATE FileFormat Set FieldPos = 11 Where MIHSection = 'MIH004' And FieldName = 'Cost';"
            moConn.Execute(strSQL)

            strSQL = "ALTER TABLE Profiles ADD COLUMN RangeOption SMALLINT, InvoiceFrom TEXT(50), InvoiceTo TEXT(50);"
            moConn.Execute(strSQL)

            oTable = oCat.Tables("Profiles")
            ' An ADOX column default only affects rows inserted later, which is why the following
            ' UPDATE backfills existing rows with 0.
            oTable.Columns("RangeOption").Properties("Default").Value = 0

            strSQL = "UPDATE Profiles SET RangeOption = 0 WHERE RangeOption IS NULL;"
            moConn.Execute(strSQL)

            strSQL = "ALTER TABLE Costs ADD COLUMN EndDate DATETIME, GantryStart TEXT(50), GantryEnd TEXT(50), TollWay TEXT(50);"
            moConn.Execute(strSQL)

            ' Renumbers every positive RptOutput up by one, so 1 becomes 2 and 0 stays 0.
            ' Repeating it would shift again; it is kept from repeating only because this branch
            ' runs while SystemSetting is absent and creates that table.
            strSQL = "UPDATE Profiles SET RptOutput = RptOutput + 1 WHERE RptOutPut > 0"
            moConn.Execute(strSQL)
            'End Profiles Writ / Excel Column changes

            'Add GantryStart, GantryEnd, EndDate to the File Format for MIH004...
            strSQL = "INSERT INTO FileFormat (MIHSection, MIHVersion, FieldName, FieldPos) Values ('MIH004', 1.0, 'GantryStart', 4);"
            moConn.Execute(strSQL)

            strSQL = "INSERT INTO FileFormat (MIHSection, MIHVersion, FieldName, FieldPos) Values ('MIH004', 1.0, 'GantryEnd', 6);"
            moConn.Execute(strSQL)

            strSQL = "INSERT INTO FileFormat (MIHSection, MIHVersion, FieldName, FieldPos) Values ('MIH004', 1.0, 'EndDate', 7);"
            moConn.Execute(strSQL)

            strSQL = "INSERT INTO FileFormat (MIHSection, MIHVersion, FieldName, FieldPos) Values ('MIH004', 1.0, 'TollWay', 17);"
            moConn.Execute(strSQL)

            'Commit Changes
            moConn.CommitTrans()
            bTransPending = False
            bError = False

            MsgBox("The database has been sucessfully upgraded.")
        End If

UpgradeDatabase_Exit:
        ' Resume Next stops an error during cleanup from re-entering the handler. GoTo 0 then lets
        ' Err.Raise propagate to the caller.
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, sErrSource, sErrDesc)
        End If

        UpgradeDatabase = Not bError
        Exit Function

UpgradeDatabase_Error:
        ' Rollback only happens when BeginTrans was reached, because a transaction exists only in
        ' the first-time branch.
        If moConn Is Nothing = False Then
            If bTransPending = True Then moConn.RollbackTrans()
        End If
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                ' Each level prefixes its name, so the source reads as a chain from the outer call
                ' to the original failure.
                sErrSource = "CDatabase.UpgradeDatabase <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume UpgradeDatabase_Exit
    End Function

    ''' <summary>
    ''' Returns "dd/mm/yyyy to dd/mm/yyyy", spanning the earliest InvStartDate and latest InvEndDate
    ''' among invoices whose reference falls in the range. A blank InvoiceTo makes the range a
    ''' single invoice.
    ''' </summary>
    Public Function GetTripDateRangeFromInvoice(ByVal InvoiceFrom As String, ByVal InvoiceTo As String) As String

        On Error GoTo GetTripDateRangeFromInvoice_Error

        Dim rs As ADODB.Recordset
        Dim sql As Object
        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        If Len(Trim(InvoiceTo)) = 0 Then
            InvoiceTo = InvoiceFrom
        End If

        ' References are compared as text, so "10" sorts before "9". Embedded double quotes are
        ' doubled to stay inside the literal, e.g. A"1 becomes "A""1".
        sql = "SELECT MIN(InvStartDate) as DateFrom, MAX(InvEndDate) As DateTo FROM Invoices " & _
        "WHERE InvRefNo BETWEEN """ & Replace(InvoiceFrom, """", """""") & """ AND """ & Replace(InvoiceTo, """", """""") & """"

        rs = moConn.Execute(sql)
        With rs
            If .EOF = False Then
                'Pick Inv Start date of first invoice...
                GetTripDateRangeFromInvoice = _
                VB6.Format(.Fields("DateFrom").Value, "dd/mm/yyyy") & _
                " to " & _
                VB6.Format(.Fields("DateTo").Value, "dd/mm/yyyy")
            End If
            .Close()
        End With
        rs = Nothing

GetTripDateRangeFromInvoice_Exit:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, sErrSource, sErrDesc)
        End If
        Exit Function

GetTripDateRangeFromInvoice_Error:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                sErrSource = "CDatabase.GetTripDateRangeFromInvoice <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume GetTripDateRangeFromInvoice_Exit

    End Function

    ''' <summary>
    ''' Returns the matching InvRefNo values joined by ", ", or "NO INVOICE" when nothing matches. A
    ''' blank InvoiceTo means a single invoice.
    ''' </summary>
    Public Function GetTripInvoices(ByVal InvoiceFrom As String, ByVal InvoiceTo As String) As String
        'Returns a list of invoices that can be used in a SQL IN

        On Error GoTo GetTripInvoices_Error

        Dim rs As ADODB.Recordset
        Dim rc As Object
        Dim sInvoices As Object
        Dim i As Short
        Dim sLetters, sChar As String
        Dim sSuffix As String
        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        If Len(Trim(InvoiceTo)) = 0 Then
            InvoiceTo = InvoiceFrom
        End If

        ' When both ends are numeric, references compare as numbers, so 9 to 10 includes both.
        ' Text comparison would not.
        If IsNumeric(InvoiceFrom) = True And IsNumeric(InvoiceTo) = True Then
            sInvoices = _
            "SELECT Distinct(InvRefNo) FROM Invoices " & _
            "WHERE IsNumeric(InvRefNo) AND CDbl(InvRefNo) BETWEEN ? AND ? " & _
            "ORDER BY InvRefNo"
            rs = OpenInvoiceQuery(sInvoices, CDbl(InvoiceFrom), CDbl(InvoiceTo))
        Else
            'Assume Lead characters with numeric suffix (eg T10200905-1 to T10200911-1)
            For i = 1 To Len(InvoiceFrom)
                sChar = Mid(InvoiceFrom, i, 1)
                If sChar Like "[A-Z a-z]" Then
                    sLetters = sLetters & sChar
                Else
                    Exit For
                End If
            Next i
            ' Example: for "T5" to "T12", sLetters is "T" and sSuffix is "5", so rows need first
            ' character "T" and CDbl of the rest between 5 and 12.
            sSuffix = Right(InvoiceFrom, Len(InvoiceFrom) - Len(sLetters))

            sInvoices = _
            "SELECT Distinct(InvRefNo) FROM Invoices " & _
            "WHERE MID(InvRefNo, 1, " & Len(sLetters) & ") = ? AND " & _
            "CDbl(MID(InvRefNo, " & Len(sLetters) + 1 & ")) BETWEEN CDbl(?) AND CDbl(?) " & _
            "ORDER BY InvRefNo"
            ' InvoiceTo loses the same number of leading characters as InvoiceFrom's prefix,
            ' whatever they are, so both ends are assumed to share one prefix. The suffixes are
            ' bound as text and converted by CDbl in the SQL.
            rs = OpenInvoiceQuery(sInvoices, CStr(sLetters), sSuffix, Mid(InvoiceTo, Len(sLetters) + 1))
        End If

        If rs.EOF = True Then
            rc = "NO INVOICE"
        Else
            rc = rs.Fields(0).Value
            rs.MoveNext()
            Do While rs.EOF = False
                rc = rc & ", " & rs.Fields(0).Value
                rs.MoveNext()
            Loop
        End If

        GetTripInvoices = rc
        rs.Close()
        rs = Nothing

GetTripInvoices_Exit:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, sErrSource, sErrDesc)
        End If
        Exit Function

GetTripInvoices_Error:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                sErrSource = "CDatabase.GetTripInvoices <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume GetTripInvoices_Exit

    End Function

    ''' <summary>
    ''' Binds each value, in order, to the next ? placeholder. Doubles are bound as adDouble and
    ''' everything else as adVarWChar, with a size of at least 1 so an empty string still gets a
    ''' positive length.
    ''' </summary>
    Private Function OpenInvoiceQuery(ByVal sSQL As String, ByVal ParamArray values() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        Dim value As Object
        cmd.ActiveConnection = moConn
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.CommandText = sSQL
        For Each value In values
            If TypeOf value Is Double Then
                cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , value))
            Else
                cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CStr(value))), CStr(value)))
            End If
        Next
        OpenInvoiceQuery = cmd.Execute()
    End Function

    ''' <summary>
    ''' A non-blank account list other than "(ALL)" is returned as is, with line breaks turned into
    ''' ", ". Otherwise, the distinct accounts on invoices in the range are returned, or Nothing if
    ''' none match.
    ''' </summary>
    Public Function GetTripAccountsByInvoice(ByVal InvoiceFrom As String, ByVal InvoiceTo As String, ByVal strAccountIDs As String) As String
        'InvoiceTo is optional - if not passed, default to start invoice #

        On Error GoTo GetTripAccountsByInvoice_Error

        Dim rs As ADODB.Recordset
        Dim rc As Object
        Dim sSQL As Object
        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        If Len(Trim(strAccountIDs)) > 0 And strAccountIDs <> "(ALL)" Then
            GetTripAccountsByInvoice = Replace(strAccountIDs, vbCrLf, ", ")
            Exit Function
        End If

        ' Unlike the other range functions, InvoiceTo is not trimmed here, so a whitespace-only
        ' value is kept as the upper bound.
        If Len(InvoiceTo) = 0 Then
            InvoiceTo = InvoiceFrom
        End If

        If IsNumeric(InvoiceFrom) = True And IsNumeric(InvoiceTo) = True Then
            sSQL = _
            "SELECT Distinct(AcctNo) FROM Invoices " & _
            "WHERE IsNumeric(InvRefNo) AND CDbl(InvRefNo) BETWEEN ? AND ? " & _
            "ORDER BY AcctNo"
            rs = OpenInvoiceQuery(sSQL, CDbl(InvoiceFrom), CDbl(InvoiceTo))
        Else
            ' Non-numeric ranges use a plain text BETWEEN, without the prefix splitting that
            ' GetTripInvoices applies.
            sSQL = _
            "SELECT Distinct(AcctNo) FROM Invoices " & _
            "WHERE InvRefNo BETWEEN """ & Replace(InvoiceFrom, """", """""") & """ AND """ & Replace(InvoiceTo, """", """""") & """ " & _
            "ORDER BY AcctNo"

            rs = moConn.Execute(sSQL)
        End If
        With rs
            If .EOF = False Then
                rc = .Fields(0).Value
                .MoveNext()
                Do While .EOF = False
                    rc = rc & ", " & .Fields(0).Value
                    .MoveNext()
                Loop
            End If

            GetTripAccountsByInvoice = rc
            .Close()
        End With
        rs = Nothing

GetTripAccountsByInvoice_Exit:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, sErrSource, sErrDesc)
        End If
        Exit Function

GetTripAccountsByInvoice_Error:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                sErrSource = "CDatabase.GetTripAccountsByInvoice <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume GetTripAccountsByInvoice_Exit

    End Function

    ''' <summary>
    ''' Returns the distinct accounts with trip costs whose StartDate falls in the range, inclusive
    ''' of both ends, joined by ", ", or Nothing if none. An explicit account list short-circuits as
    ''' in GetTripAccountsByInvoice.
    ''' </summary>
    Public Function GetTripAccountsByDate(ByVal strDateFrom As String, ByVal strDateTo As String, ByVal strAccountIDs As String) As String
        'DateTo is optional - if not passed, default to start Date

        On Error GoTo GetTripAccountsByDate_Error

        Dim rs As ADODB.Recordset
        Dim rc As Object
        Dim sSQL As Object
        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        If Len(Trim(strAccountIDs)) > 0 And strAccountIDs <> "(ALL)" Then
            'Account numbers have been explicitly selected
            GetTripAccountsByDate = Replace(strAccountIDs, vbCrLf, ", ")
            Exit Function
        End If

        If Len(strDateTo) = 0 Then
            strDateTo = strDateFrom
        End If

        ' Dates are written as dd-mmm-yyyy inside # delimiters, so the month is spelled out and
        ' day and month can't be swapped. Costs is joined to Invoices because AcctNo is taken from
        ' Invoices.
        sSQL = _
        "SELECT Distinct(AcctNo) FROM Costs INNER JOIN Invoices ON Costs.InvID = Invoices.InvID " & _
        "WHERE Is_A_Trip = 1 AND StartDate BETWEEN #" & _
            VB6.Format(strDateFrom, "dd-mmm-yyyy") & "# AND #" & _
            VB6.Format(strDateTo, "dd-mmm-yyyy") & "# " & _
        "ORDER BY AcctNo"

        rs = moConn.Execute(sSQL)
        With rs
            If .EOF = False Then
                rc = .Fields(0).Value
                .MoveNext()
                Do While .EOF = False
                    rc = rc & ", " & .Fields(0).Value
                    .MoveNext()
                Loop
            End If

            GetTripAccountsByDate = rc
            .Close()
        End With
        rs = Nothing

GetTripAccountsByDate_Exit:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, sErrSource, sErrDesc)
        End If
        Exit Function

GetTripAccountsByDate_Error:
        Select Case Err.Number
            Case Else
                lErrNum = Err.Number
                sErrSource = "CDatabase.GetTripAccountsByDate <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume GetTripAccountsByDate_Exit
    End Function

    ''' <summary>
    ''' Probes write access with a harmless-looking update on ProfileID 0, which does set that row's
    ''' SortBy to 0 if it exists. The result is stored in mbNoWriteAccess and returned.
    ''' </summary>
    Public Function CheckWriteAccess() As Boolean

        On Error GoTo CheckWriteAccess_Error

        Dim lErrNum As Integer
        Dim sErrSource As String
        Dim sErrDesc As String

        moConn.Execute("UPDATE Profiles SET SortBy = 0 WHERE ProfileID = 0")
        mbNoWriteAccess = False

CheckWriteAccess_Exit:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            ' mbNoWriteAccess is set whenever an error is recorded, so a failed probe is reported
            ' with a message box and False rather than raised.
            If mbNoWriteAccess Then
                MsgBox("Warning: Please ensure you have write permission on the TIM application folder or contact your Administrator to do this.  You cannot import invoices or save profiles until this is completed.", _
                    MsgBoxStyle.Critical, "No database write access...")
            Else
                Err.Raise(lErrNum, sErrSource, sErrDesc)
            End If
        End If
        CheckWriteAccess = Not mbNoWriteAccess
        Exit Function

CheckWriteAccess_Error:
        Select Case Err.Number
            Case Else
                mbNoWriteAccess = True
                lErrNum = Err.Number
                sErrSource = "CDatabase.CheckWriteAccess <-- " & Err.Source
                sErrDesc = Err.Description
        End Select
        Resume CheckWriteAccess_Exit

    End Function

    ''' <summary>
    ''' A blank sInvoiceTo gives an equality test on the trimmed start reference. Otherwise the
    ''' range is expanded through GetTripInvoices and each reference is quoted with InQuotes into an
    ''' IN list.
    ''' </summary>
    Private Function CreateInvoiceWhere(ByVal sInvoiceFrom As String, ByVal sInvoiceTo As String) As String
        'Handles the possibility that the invoice range may include prefixes (eg "T1" to T5"

        Dim arr() As String
        Dim sCriteria As String
        Dim areinv As Object

        If Len(Trim(sInvoiceTo)) = 0 Then
            CreateInvoiceWhere = "(InvRefNo = """ & Replace(Trim(sInvoiceFrom), """", """""") & """) "
        Else
            'Build a char list of all invoices in the range...
            arr = Split(GetTripInvoices(sInvoiceFrom, sInvoiceTo), ",")
            ' Example: "T5, T7" splits into "T5" and " T7", and trimming keeps the space out of
            ' the quoted value. A "NO INVOICE" result becomes a one-item list holding that text.
            For Each areinv In arr
                sCriteria = sCriteria & InQuotes(Trim(areinv)) & ", "
            Next
            If Len(sCriteria) > 0 Then
                ' Removes the trailing ", " left by the loop.
                sCriteria = Left(sCriteria, Len(sCriteria) - 2)
            End If
            CreateInvoiceWhere = "(InvRefNo IN (" & sCriteria & ")) "
        End If
    End Function

End Class
