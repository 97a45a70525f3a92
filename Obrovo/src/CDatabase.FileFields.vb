' Maps logical file fields to column positions in delimited record arrays by looking them up in
' the FileFormat table, and runs the invoice, cost and archive queries on the shared connection
' moConn. PrepareFieldLocations fills the shared cache mlFieldPos_a, which GetFileField and
' SetFileField read. Both of those rebuild the cache themselves when its upper bound shows it has
' not been built, so callers need not call PrepareFieldLocations first, but they must call it
' directly to target a particular file version. Every method catches errors into three locals,
' resumes at its exit label and raises the error again with its own name put in front of the
' source. The count and version helpers close their own recordsets, while the methods that return
' recordsets leave them open for the caller.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class CDatabase
	'
	' Database wrapper class
	'


    ''' <summary>
    ''' Builds the cache used by GetFileField and SetFileField, one position per enuFieldRef member
    ''' from 0 to efrFILE_SourceSystem. New members must go before efrFILE_SourceSystem, or the loop bound,
    ''' the cache check and the "Case 0 To 33" ranges in those functions must all move with them.
    ''' </summary>
    Public Sub PrepareFieldLocations(ByVal sngVersion As Single)
        '
        ' Cache the field locations
        '
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        ' Any failure jumps to ErrHandler, which records the error and the method name so that
        ' ExitSub can raise it again to the caller.
        On Error GoTo ErrHandler

        Dim data As ADODB.Recordset
        Dim strCriteria As String
        Dim strSection As String
        Dim strField As String
        Dim blnValid As Boolean
        Dim i As Integer
        '
        ' Prepare an array to hold the field locations
        '
        ReDim mlFieldPos_a(enuFieldRef.efrFILE_SourceSystem)
        '
        ' Cache the field location in each section
        '
        For i = 0 To enuFieldRef.efrFILE_SourceSystem
            ' Both flags are reset on every pass so that a previous field's success cannot carry
            ' over; an enum value with no matching Case keeps an empty section and ends up as -1.
            blnValid = False
            strSection = ""
            ' Each enum member maps to a section plus column name, and the section is what tells
            ' apart shared names such as CostDate or Cost, which appear in MIH004, MIH010 and
            ' MIH009 and can sit at different positions in each. There are 34 Cases here, which is
            ' the count the "0 To 33" ranges in GetFileField and SetFileField cover.
            Select Case i
                Case enuFieldRef.efrHDR_Ver
                    strSection = "MIHHEADER"
                    strField = "FileVer"
                Case enuFieldRef.efrACCT_AcctNo
                    strSection = "MIH005"
                    strField = "AcctNo"
                Case enuFieldRef.efrACCT_InvNo
                    strSection = "MIH005"
                    strField = "InvNo"
                Case enuFieldRef.efrACCT_InvEndDate
                    strSection = "MIH005"
                    strField = "InvEndDate"
                Case enuFieldRef.efrACCT_InvStartDate
                    strSection = "MIH005"
                    strField = "InvStartDate"

                Case enuFieldRef.efrTRIP_ETag
                    strSection = "MIH004"
                    strField = "eTag"
                Case enuFieldRef.efrTRIP_CostDate
                    strSection = "MIH004"
                    strField = "CostDate"
                Case enuFieldRef.efrTRIP_Cost
                    strSection = "MIH004"
                    strField = "Cost"
                Case enuFieldRef.efrTRIP_CostGST
                    strSection = "MIH004"
                    strField = "CostGST"
                Case enuFieldRef.efrTRIP_LPN
                    strSection = "MIH004"
                    strField = "LPN"
                Case enuFieldRef.efrTRIP_LPNState
                    strSection = "MIH004"
                    strField = "LPNState"
                Case enuFieldRef.efrTRIP_FleetID
                    strSection = "MIH004"
                    strField = "FleetID"
                Case enuFieldRef.efrTRIP_GantryStart
                    strSection = "MIH004"
                    strField = "GantryStart"
                Case enuFieldRef.efrTRIP_GantryEnd
                    strSection = "MIH004"
                    strField = "GantryEnd"
                Case enuFieldRef.efrTRIP_EndDate
                    strSection = "MIH004"
                    strField = "EndDate"
                Case enuFieldRef.efrTRIP_TollWay
                    strSection = "MIH004"
                    strField = "TollWay"

                Case enuFieldRef.efrFEE_CostDate
                    strSection = "MIH010"
                    strField = "CostDate"
                Case enuFieldRef.efrFEE_Cost
                    strSection = "MIH010"
                    strField = "Cost"
                Case enuFieldRef.efrFEE_CostGST
                    strSection = "MIH010"
                    strField = "CostGST"
                Case enuFieldRef.efrFEE_FeeType
                    strSection = "MIH010"
                    strField = "FeeType"
                Case enuFieldRef.efrFEE_FeeTypeData
                    strSection = "MIH010"
                    strField = "FeeTypeData"
                Case enuFieldRef.efrFEE_FeeDesc
                    strSection = "MIH010"
                    strField = "FeeDesc"
                Case enuFieldRef.efrFEE_FeeReason
                    strSection = "MIH010"
                    strField = "FeeReason"

                Case enuFieldRef.efrDAY_CostDate
                    strSection = "MIH009"
                    strField = "CostDate"
                Case enuFieldRef.efrDAY_Cost
                    strSection = "MIH009"
                    strField = "Cost"
                Case enuFieldRef.efrDAY_CostGST
                    strSection = "MIH009"
                    strField = "CostGST"
                Case enuFieldRef.efrDAY_LPN
                    strSection = "MIH009"
                    strField = "LPN"
                Case enuFieldRef.efrDAY_LPNState
                    strSection = "MIH009"
                    strField = "LPNState"

                ' These entries use the FFHEADER and FF001 sections, whose field names match the
                ' FileFormat table's own columns.
                Case enuFieldRef.efrFILE_HdrVersion
                    strSection = "FFHEADER"
                    strField = "FileVer"
                Case enuFieldRef.efrFILE_Section
                    strSection = "FF001"
                    strField = "MIHSection"
                Case enuFieldRef.efrFILE_Version
                    strSection = "FF001"
                    strField = "MIHVersion"
                Case enuFieldRef.efrFILE_FieldName
                    strSection = "FF001"
                    strField = "FieldName"
                Case enuFieldRef.efrFILE_FieldPos
                    strSection = "FF001"
                    strField = "FieldPos"
                Case enuFieldRef.efrFILE_SourceSystem
                    strSection = "FF001"
                    strField = "SourceSystem"
            End Select
            '
            ' Locate the correct field value
            '
            If Len(strSection) > 0 Then blnValid = True

            If blnValid Then
                ' Takes the newest spec row not newer than the requested version. For example,
                ' with rows at 1.4, 1.5 and 1.7 and sngVersion 1.6, the 1.5 row wins.
                ' InvariantCulture keeps the decimal point as "." whatever the machine locale is,
                ' so the number stays valid inside the SQL text.
                strCriteria = "SELECT TOP 1 FieldPos FROM FileFormat " & _
                "Where MIHSection=""" & strSection & """ AND " & _
                "MIHVersion<=" & sngVersion.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND " & _
                "FieldName=""" & strField & """ " & _
                "ORDER BY MIHVersion DESC"
                data = moConn.Execute(strCriteria)
                ' Fallback for a field that first appears in a later spec. With a field defined
                ' only at 1.7 and sngVersion 1.6, the ascending query returns the 1.7 position.
                If data.EOF Then
                    '
                    ' The above search failed, try searching for a later version of the file
                    ' spec that may have populated these values
                    '
                    strCriteria = "SELECT TOP 1 FieldPos FROM FileFormat " & _
                    "Where MIHSection=""" & strSection & """ AND " & _
                    "MIHVersion>=" & sngVersion.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND " & _
                    "FieldName=""" & strField & """ " & _
                    "ORDER BY MIHVersion ASC"
                    ' The first recordset is closed before the variable is reused for the second
                    ' query.
                    data.Close()
                    data = moConn.Execute(strCriteria)
                End If
                ' If both queries came back empty, the field is treated as absent.
                If data.EOF Then blnValid = False
            End If

            If blnValid Then
                ' The stored FieldPos is later used directly as the index into the caller's field
                ' array.
                mlFieldPos_a(i) = Val(data.Fields(0).Value)
            Else
                '
                ' Field not present in this version - err on the side of caution
                ' and make the field position invalid so a "" is returned by GetFileField
                '
                mlFieldPos_a(i) = -1
            End If
            ' The check covers passes where no query ran, because data was already set to Nothing
            ' at the end of the previous pass or was never assigned.
            If Not data Is Nothing Then
                data.Close()
                data = Nothing
            End If
        Next i

ExitSub:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Sub

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.PrepareFieldLocations <-- " & Err.Source
        strErrDesc = Err.Description
        ' On failure the cache goes back to the unbuilt marker, so the next GetFileField or
        ' SetFileField call retries the full build instead of reading partly filled positions.
        ReDim mlFieldPos_a(0)
        Resume ExitSub
    End Sub

    ''' <summary>
    ''' Returns the value at the cached position for enuPos in the late-bound strFieldData_a. It
    ''' returns "" when enuPos is outside the 34 mapped values, when the field is absent for the
    ''' cached version, or when the array is too short.
    ''' </summary>
    Public Function GetFileField(ByRef strFieldData_a As Object, ByVal enuPos As enuFieldRef) As String
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrHandler

        Dim lPos As Integer
        '
        ' Return the appropriate file field from the file
        '
        Select Case enuPos
            Case 0 To 33

                '
                ' Check the array of field position has been cached
                '
                If UBound(mlFieldPos_a) <> enuFieldRef.efrFILE_SourceSystem Then
                    ' A UBound other than efrFILE_SourceSystem means the cache was never built; the
                    ' constructor leaves it at 0. Passing 1000 makes the first query in
                    ' PrepareFieldLocations take the highest MIHVersion not above 1000.
                    PrepareFieldLocations(1000)
                End If

                ' Example: if efrTRIP_Cost resolved to FieldPos 7, the result is
                ' strFieldData_a(7); if the array's UBound is only 5, the next check sends control
                ' to InvalidField and the result is "".
                lPos = mlFieldPos_a(enuPos)
                If lPos < 0 Then GoTo InvalidField
                ' This guards against records with fewer columns than the spec expects, so an
                ' index error is not raised.
                If UBound(strFieldData_a) < lPos Then GoTo InvalidField

                GetFileField = strFieldData_a(lPos)
            Case Else
' Both out-of-range enum values and the GoTo jumps above end here and get "".
InvalidField:
                GetFileField = ""
        End Select

' Same exit path as PrepareFieldLocations: the error is raised again only if the handler recorded
' one.
ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.GetFileField <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitFunction
    End Function

    ''' <summary>
    ''' Writes strData into the cached position of the caller's array and returns True only when the
    ''' write happened. The array is never resized, so a record that is too short is left unchanged
    ''' and the function returns False.
    ''' </summary>
    Public Function SetFileField(ByRef strFieldData_a As Object, ByVal enuPos As enuFieldRef, ByVal strData As String) As Boolean
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrHandler

        Dim lPos As Integer
        '
        ' Set the appropriate file field in the array if the field exists
        '
        SetFileField = False

        Select Case enuPos
            Case 0 To 33

                '
                ' Check the array of field position has been cached
                '
                If UBound(mlFieldPos_a) <> enuFieldRef.efrFILE_SourceSystem Then
                    PrepareFieldLocations(1000)
                End If

                lPos = mlFieldPos_a(enuPos)
                ' An absent field leaves the result at its initial False.
                If lPos < 0 Then GoTo ExitFunction
                ' A short array also exits with False instead of raising an index error.
                If UBound(strFieldData_a) < lPos Then GoTo ExitFunction

                strFieldData_a(lPos) = strData
                SetFileField = True
            ' Enum values outside the mapped range fall through with False.
            Case Else
        End Select

ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.SetFileField <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitFunction
    End Function

    Private Sub Class_Initialize()
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrHandler

        ' UBound 0 differs from efrFILE_SourceSystem, so the first GetFileField or SetFileField call
        ' triggers PrepareFieldLocations.
        ReDim mlFieldPos_a(0)

ExitSub:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Sub

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.Class_Initialize <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitSub
    End Sub
    ''' <summary>
    ''' Running Class_Initialize here puts the unbuilt cache marker in place before any field
    ''' access.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize()
    End Sub
	
	Public Function IsArchiveRequired(ByVal dtEarliestInvoiceDate As Date) As Boolean
		'
		' Check to see if there are any invoices older than the date provided
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim data As ADODB.Recordset
		Dim strCriteria As String
		'
		' Check for any older invoices
		'
		IsArchiveRequired = False
        ' Counts invoices whose end date is strictly before the given date. The date is written as
        ' a #-delimited literal with the day, the full month name and a four-digit year.
        strCriteria = "SELECT Count(InvID) AS RecordCount FROM Invoices WHERE InvEndDate < " & VB6.Format(dtEarliestInvoiceDate, "\#d-mmmm-yyyy\#")


        data = moConn.Execute(strCriteria)
		
		' The result is True when the count is above zero; a missing row or a zero count leaves it
		' False.
		If Not data.EOF Then
			If Val(data.Fields(0).Value) > 0 Then IsArchiveRequired = True
		End If
		
		' The recordset is closed here because only the count is returned.
		data.Close()
		data = Nothing
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.IsArchiveRequired <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetInvoicesToArchiveByDate(ByVal dtEarliestInvoiceDate As Date) As ADODB.Recordset
		'
		' Locates a list of invoices to be archived using the invoice end date
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim strCriteria As String
		'
		' Retrieve a list of invoices to be archived
		'
        strCriteria = "SELECT InvID, AcctNo, InvRefNo, InvStartDate, InvEndDate, InvFilename FROM Invoices WHERE InvEndDate < " & VB6.Format(dtEarliestInvoiceDate, "\#d-mmmm-yyyy\#")
        ' Uses the same strict "before" filter as IsArchiveRequired, so the invoices listed here
        ' are the ones that made it return True. The recordset is returned open and the caller
        ' must close it.
        GetInvoicesToArchiveByDate = moConn.Execute(strCriteria)
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetInvoicesToArchiveByDate <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetInvoicesToArchiveByInvIDList(ByVal strInvIDs As String, ByVal strDelim As String) As ADODB.Recordset
		'
		' Locates a list of invoices to be archived using a list of InvIDs
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim strCriteria As String
		Dim strIDs() As String
		Dim i As Integer
		'
		' Create a modified delim string (" OR InvID=") from numeric IDs only
		'
		strIDs = Split(strInvIDs, strDelim)
		For i = 0 To UBound(strIDs)
			strIDs(i) = CStr(CLng(Val(strIDs(i))))
		Next i
		strCriteria = "(InvID=" & Join(strIDs, " OR InvID=") & ")"
		'
		' Prepare the primary SQL-string
		'
		strCriteria = "SELECT InvID, AcctNo, InvRefNo, InvStartDate, InvEndDate, InvFilename FROM Invoices WHERE " & strCriteria
		' The recordset is returned open for the caller to read and close.
		GetInvoicesToArchiveByInvIDList = moConn.Execute(strCriteria)
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetInvoicesToArchiveByInvIDList <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetInvoiceTripCount(ByVal lInvID As Integer) As Integer
		'
		' Returns the number of trips for the given invoice
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim data As ADODB.Recordset
		Dim strCriteria As String
		'
		' Select trip costs for an invoice
		'
        strCriteria = "SELECT COUNT(E.eTagSerial) AS NumRecords FROM Costs C INNER JOIN eTagDetails E ON E.eTagID = C.eTagID WHERE C.InvID=" & lInvID & " AND C.Is_A_Trip"
        data = moConn.Execute(strCriteria)

        If Not data.EOF Then
            ' The Integer result defaults to 0, so no rows or a zero count return 0.
            If Val(data.Fields(0).Value) > 0 Then
                GetInvoiceTripCount = Val(data.Fields(0).Value)
            End If
        End If

        data.Close()
        data = Nothing

ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.GetInvoiceTripCount <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitFunction
    End Function

    Public Function GetInvoiceFeeCount(ByVal lInvID As Integer) As Integer
        '
        ' Returns the number of fees for the given invoice
        '
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrHandler

        Dim data As ADODB.Recordset
        Dim strCriteria As String
        '
        ' Select fee costs for an invoice
        '
        strCriteria = "SELECT COUNT(E.eTagSerial) AS NumRecords FROM Costs C INNER JOIN eTagDetails E ON E.eTagID = C.eTagID WHERE C.InvID=" & lInvID & " AND NOT C.Is_A_Trip"
        data = moConn.Execute(strCriteria)

        If Not data.EOF Then
            If Val(data.Fields(0).Value) > 0 Then
                GetInvoiceFeeCount = Val(data.Fields(0).Value)
            End If
        End If

        data.Close()
        data = Nothing

ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.GetInvoiceFeeCount <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitFunction
    End Function

    Public Function GetInvoiceTrips(ByVal lInvID As Integer) As ADODB.Recordset
        '
        ' Returns a recordset of current trips on an invoice
        '
        Dim lErrNum As Integer
        Dim strErrSource As String
        Dim strErrDesc As String
        On Error GoTo ErrHandler

        Dim strCriteria As String
        '
        ' Select trip costs for an invoice
        '
        strCriteria = "SELECT E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate, C.TripCost, C.TripGST, " & _
        "C.GantryStart, C.GantryEnd, C.EndDate, C.TollWay FROM Costs C INNER JOIN eTagDetails E ON E.eTagID = C.eTagID " & _
        "WHERE C.InvID=" & lInvID & " AND C.Is_A_Trip " & _
        "ORDER BY C.StartDate ASC"
        ' Trip rows come back ordered by cost start date, with trip-specific cost and GST columns.
        ' The recordset is left open for the caller.
        GetInvoiceTrips = moConn.Execute(strCriteria)
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetInvoiceTrips <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetInvoiceFees(ByVal lInvID As Integer) As ADODB.Recordset
		'
		' Returns a recordset of current fees on an invoice
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim strCriteria As String
		'
		' Select fee costs for an invoice
		'
        strCriteria = "SELECT E.eTagSerial, E.LPN, E.State, E.FleetID, C.StartDate, C.FeeCost, C.FeeGST " & _
        "FROM Costs C INNER JOIN eTagDetails E ON E.eTagID = C.eTagID " & _
        "WHERE C.InvID=" & lInvID & " AND NOT C.Is_A_Trip " & _
        "ORDER BY C.StartDate ASC"

        ' This is the fee counterpart of GetInvoiceTrips: same join and ordering, the opposite
        ' Is_A_Trip filter, and FeeCost and FeeGST in place of the trip cost columns.
        GetInvoiceFees = moConn.Execute(strCriteria)
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetInvoiceFees <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetMaxFileFormatVersion() As Single
		'
		' Retrieves the highest file format version from the Access database
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim data As ADODB.Recordset
		Dim strCriteria As String
		
		' 1.6 acts as a floor, returned whenever the table holds nothing higher.
		GetMaxFileFormatVersion = 1.6F

		' Only MIH sections count, so FFHEADER and FF001 spec versions do not affect the result.
		strCriteria = "SELECT MAX(MIHVersion) FROM FileFormat WHERE MIHSection LIKE 'MIH%'"


        data = moConn.Execute(strCriteria)

        If Not data.EOF Then
            ' Concatenating with "" turns a NULL MAX from an empty match into "", which Val reads
            ' as 0, so 1.6 is kept. A table maximum of 1.8 returns 1.8, while 1.2 still returns
            ' 1.6.
            If Val("" & data.Fields(0).Value) > 1.6F Then
                GetMaxFileFormatVersion = Val("" & data.Fields(0).Value)
            End If
        End If

        data.Close()
        data = Nothing

ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetMaxFileFormatVersion <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
	
	Public Function GetMaxFieldPos() As Integer
		'
		' Retrieves the highest field position from the Access database
		'
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim data As ADODB.Recordset
		Dim strCriteria As String
		
		' This is the highest column position defined for any MIH section across all versions.
		strCriteria = "SELECT MAX(FieldPos) FROM FileFormat WHERE MIHSection LIKE 'MIH%'"
        data = moConn.Execute(strCriteria)

        If Not data.EOF Then
            ' A NULL maximum gives 0 through the same "" concatenation, and so does a missing row,
            ' because the Integer default is 0.
            GetMaxFieldPos = Val("" & data.Fields(0).Value)
        End If

        data.Close()
        data = Nothing

ExitFunction:
        On Error Resume Next
        If lErrNum <> 0 Then
            On Error GoTo 0
            Err.Raise(lErrNum, strErrSource, strErrDesc)
        End If
        Exit Function

ErrHandler:
        lErrNum = Err.Number
        strErrSource = "CDatabase.GetMaxFieldPos <-- " & Err.Source
        strErrDesc = Err.Description
        Resume ExitFunction
    End Function
	
	''' <summary>
	''' Keeps only the entries of a delimited list whose dates fall within the inclusive range from
	''' strFromDate to strToDate. Entries that are not dates are dropped, and the comparison uses
	''' date values, not text.
	''' </summary>
	Private Function GetValuesBetweenDates(ByVal strDateList As String, ByVal strFromDate As String, ByVal strToDate As String, Optional ByVal strDelim As String = "|") As String
		'
		' Searches a delimited list for values between two dates
		'
		Dim strList As String
		Dim lErrNum As Integer
		Dim strErrSource As String
		Dim strErrDesc As String
		On Error GoTo ErrHandler
		
		Dim strArray() As String
		Dim i As Integer
		Dim strDate As String
		
		' If either bound is not a date, no filtering is done and the list comes back unchanged.
		If Not IsDate(strFromDate) Or Not IsDate(strToDate) Then
			GetValuesBetweenDates = strDateList
		Else
			strArray = Split(strDateList, strDelim)
			
			For i = 0 To UBound(strArray)
				strDate = strArray(i)
				If IsDate(strDate) Then
					If (CDate(strDate) >= CDate(strFromDate)) And (CDate(strDate) <= CDate(strToDate)) Then
						' Matches are built up with a trailing delimiter. For example, "A|B|C"
						' where A and C fall in range and B is not a date builds "A|C|".
						strList = strList & strDate & strDelim
					End If
				End If
			Next 
			
			' This removes the trailing delimiter, so "A|C|" becomes "A|C"; when nothing matched,
			' the list stays empty.
			If Len(strList) > Len(strDelim) Then strList = Left(strList, Len(strList) - Len(strDelim))
			
			GetValuesBetweenDates = strList
		End If
		
ExitFunction:
		On Error Resume Next
		If lErrNum <> 0 Then
			On Error GoTo 0
			Err.Raise(lErrNum, strErrSource, strErrDesc)
		End If
		Exit Function
		
ErrHandler: 
		lErrNum = Err.Number
		strErrSource = "CDatabase.GetValuesBetweenDates <-- " & Err.Source
		strErrDesc = Err.Description
		Resume ExitFunction
	End Function
End Class
