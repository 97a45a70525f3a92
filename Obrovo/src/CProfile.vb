' Holds one report's selection criteria as private fields behind plain read/write properties:
' report type and output, account, fleet, LPN and ETag lists, sort order, date or invoice range,
' and business hours. ReadProfile fills these fields from the first row of the recordset that
' g_oDB.ReadProfile returns for a profile ID. Each column passes through NullAsBlank, so database
' nulls become empty text, or zero once Val reads them. Callers either set the properties directly
' or call ReadProfile first and read the properties afterwards. Both methods re-raise errors with
' their own name prepended to the source, and ReadProfile closes its recordset on both the normal
' and the error path.
#Region "CProfile class Declarations (Do not translate)"
Option Strict Off
Option Explicit On
#End Region
#Region "CProfile class"
''' <summary>
''' The blueprint for an object containing all of the reporting
''' criteria for one report
''' </summary>
''' <remarks></remarks>
Friend Class CProfile
#Region "CProfile class Variable Declarations"
	Const mMOD_NAME As String = "CProfile" '<-- Prefix with module name to indicate location
	''' <summary>
	''' Only the properties and ReadProfile set these fields, so a new object holds 0 for integers
	''' and Nothing for strings until one of them runs.
	''' </summary>
	Private mvarlProfileID As Integer
	Private mvarstrProfileDesc As String
	Private mvarlRptType As Integer
	Private mvarlRptOutput As Integer
	Private mvarstrAcctIDs As String
	Private mvarstrFleetIDs As String
	Private mvarstrLPNs As String
	Private mvarstrETags As String
	Private mvarlSortBy As Integer 'lSortBy;
	''' <summary>
	''' Dates and invoice bounds are kept as the text that was read or assigned, with no parsing or
	''' checking.
	''' </summary>
	Private mvarstrDateFrom As String
	Private mvarstrDateTo As String
	Private mvarlBusHoursID As Integer
	Private mvarlBusHoursType As Integer
	Private mvarlRangeOption As Integer '1=date range,2=invoicing month,3=quarter
	Private mvarstrInvoiceFrom As String
	Private mvarstrInvoiceTo As String
#End Region
#Region "Constructor associated with the CProfile class"
	Public Sub New()
	End Sub
#End Region
#Region "CProfile class Properties"
	''' <summary>
	''' The properties store and return values unchanged with no validation, so lRangeOption = 7 is
	''' accepted even though only 1 to 3 are described.
	''' </summary>
	Public Property lRangeOption() As Integer
		Get
			lRangeOption = mvarlRangeOption
		End Get
		Set(ByVal Value As Integer)
			
			mvarlRangeOption = Value
			
		End Set
	End Property
	
	
	Public Property strInvoiceFrom() As String
		Get
			strInvoiceFrom = mvarstrInvoiceFrom
		End Get
		Set(ByVal Value As String)
			
			mvarstrInvoiceFrom = Value
			
		End Set
	End Property
	
	
	Public Property strInvoiceTo() As String
		Get
			strInvoiceTo = mvarstrInvoiceTo
		End Get
		Set(ByVal Value As String)
			
			mvarstrInvoiceTo = Value
			
		End Set
	End Property
	
	
	Public Property lBusHoursType() As Integer
		Get
			lBusHoursType = mvarlBusHoursType
		End Get
		Set(ByVal Value As Integer)
			
			mvarlBusHoursType = Value
			
		End Set
	End Property
	
	
	Public Property lBusHoursID() As Integer
		Get
			lBusHoursID = mvarlBusHoursID
		End Get
		Set(ByVal Value As Integer)
			
			mvarlBusHoursID = Value
			
		End Set
	End Property
	
	
	Public Property strDateTo() As String
		Get
			strDateTo = mvarstrDateTo
		End Get
		Set(ByVal Value As String)
			
			mvarstrDateTo = Value
			
		End Set
	End Property
	
	
	Public Property strDateFrom() As String
		Get
			strDateFrom = mvarstrDateFrom
		End Get
		Set(ByVal Value As String)
			
			mvarstrDateFrom = Value
			
		End Set
	End Property
	
	
	Public Property lSortBy() As Integer
		Get
			lSortBy = mvarlSortBy
		End Get
		Set(ByVal Value As Integer)
			
			mvarlSortBy = Value
			
		End Set
	End Property
	
	
	Public Property strETags() As String
		Get
			strETags = mvarstrETags
		End Get
		Set(ByVal Value As String)
			
			mvarstrETags = Value
			
		End Set
	End Property
	
	
	Public Property strLPNs() As String
		Get
			strLPNs = mvarstrLPNs
		End Get
		Set(ByVal Value As String)
			
			mvarstrLPNs = Value
			
		End Set
	End Property
	
	
	Public Property strFleetIDs() As String
		Get
			strFleetIDs = mvarstrFleetIDs
		End Get
		Set(ByVal Value As String)
			
			mvarstrFleetIDs = Value
			
		End Set
	End Property
	
	
	Public Property strAcctIDs() As String
		Get
			strAcctIDs = mvarstrAcctIDs
		End Get
		Set(ByVal Value As String)
			
			mvarstrAcctIDs = Value
			
		End Set
	End Property
	
	
	Public Property lRptOutput() As Integer
		Get
			lRptOutput = mvarlRptOutput
		End Get
		Set(ByVal Value As Integer)
			
			mvarlRptOutput = Value
			
		End Set
	End Property
	
	
	Public Property lRptType() As Integer
		Get
			lRptType = mvarlRptType
		End Get
		Set(ByVal Value As Integer)
			
			mvarlRptType = Value
			
		End Set
	End Property
	
	
	Public Property strProfileDesc() As String
		Get
			strProfileDesc = mvarstrProfileDesc
		End Get
		Set(ByVal Value As String)
			
			mvarstrProfileDesc = Value
			
		End Set
	End Property
	
	
	Public Property lProfileID() As Integer
		Get
			lProfileID = mvarlProfileID
		End Get
		Set(ByVal Value As Integer)
			
			mvarlProfileID = Value
			
		End Set
	End Property

#End Region
#Region "ReadProfile"
    ''' <summary>
    ''' Purpose : Read profile details from MDB and store it in this object's variables
    ''' </summary>
    ''' <param name="lProfileID">Profile ID from profile table</param>
    ''' <remarks></remarks>
    Public Sub ReadProfile(ByVal lProfileID As Integer)

        Dim oRS As ADODB.Recordset

        On Error GoTo ErrHandler
        ' If this call fails, oRS is still Nothing when the handler runs, which is why both
        ' cleanup paths test it before closing.
        oRS = g_oDB.ReadProfile(lProfileID)

        ' When no row exists for the ID, all fields keep the values they had before the call, and
        ' no error is raised.
        If oRS.EOF Then
            GoTo ExitProc
        End If

        ' The row is copied only when its first column is non-null; otherwise the fields also keep
        ' their earlier values.
        If Not IsDBNull(oRS.Fields(0).Value) Then

            mvarlProfileID = Val(oRS.Fields("ProfileID").Value)
            mvarstrProfileDesc = NullAsBlank(oRS.Fields("ProfileDesc").Value)
            ' Val turns the empty string from a null column into 0 and reads only a leading
            ' number, so "3" gives 3 and "12abc" gives 12.
            mvarlRptType = Val(NullAsBlank(oRS.Fields("RptType").Value))
            mvarlRptOutput = Val(NullAsBlank(oRS.Fields("RptOutput").Value))
            mvarstrAcctIDs = NullAsBlank(oRS.Fields("AcctIDs").Value)
            mvarstrFleetIDs = NullAsBlank(oRS.Fields("FleetIDs").Value)
            mvarstrLPNs = NullAsBlank(oRS.Fields("LPNs").Value)
            mvarstrETags = NullAsBlank(oRS.Fields("ETags").Value)
            mvarlSortBy = Val(NullAsBlank(oRS.Fields("SortBy").Value))
            mvarstrDateFrom = NullAsBlank(oRS.Fields("DateFrom").Value)
            mvarstrDateTo = NullAsBlank(oRS.Fields("DateTo").Value)
            mvarlBusHoursID = Val(NullAsBlank(oRS.Fields("BusHoursID").Value))
            mvarlBusHoursType = Val(NullAsBlank(oRS.Fields("BusHoursType").Value))
            mvarlRangeOption = Val(NullAsBlank(oRS.Fields("RangeOption").Value))
            mvarstrInvoiceFrom = NullAsBlank(NullAsBlank(oRS.Fields("InvoiceFrom").Value))
            mvarstrInvoiceTo = NullAsBlank(NullAsBlank(oRS.Fields("InvoiceTo").Value))

        End If


ExitProc:
        If Not oRS Is Nothing Then
            ' Closing only a recordset that is still open avoids an error from closing one that is
            ' already closed.
            If oRS.State <> ADODB.ObjectStateEnum.adStateClosed Then oRS.Close()
        End If
        Exit Sub

ErrHandler:
        With Err
            Select Case .Number
                Case Else
                    ' Err.Raise inside the handler passes the error straight to the caller, so the
                    ' recordset must be closed here rather than at ExitProc.
                    If Not oRS Is Nothing Then
                        If oRS.State <> ADODB.ObjectStateEnum.adStateClosed Then oRS.Close()
                    End If
                    ' Sources build up as the error travels upward, so a failure in NullAsBlank
                    ' reaches the caller as "CProfile.ReadProfile <-- CProfile.NullAsBlank <-- "
                    ' followed by the original source.
                    Err.Raise(.Number, "CProfile.ReadProfile <-- " & .Source, .Description)
                    GoTo ExitProc
            End Select
        End With

        Resume ExitProc

    End Sub
#End Region
#Region "NullAsBlank"
    ''' <summary>
    ''' Purpose : Converts Null to blank
    ''' </summary>
    ''' <param name="strText">text to check</param>
    ''' <returns>original value or blank_string</returns>
    ''' <remarks></remarks>
    Private Function NullAsBlank(ByVal strText As Object) As String

        On Error GoTo ErrHandler

        ' DBNull becomes the empty string; any other value is turned into text by the implicit
        ' conversion that Option Strict Off allows, so 5 returns "5".
        If IsDBNull(strText) Then
            NullAsBlank = "" 'blank string
        Else
            NullAsBlank = strText
        End If

ExitProc:
        Exit Function

ErrHandler:
        With Err
            Select Case .Number
                Case Else
                    ' A value that cannot convert to String, such as an array, ends up here and is
                    ' re-raised into ReadProfile's handler.
                    Err.Raise(.Number, "CProfile.NullAsBlank <-- " & .Source, .Description)
                    GoTo ExitProc
            End Select
        End With

        Resume ExitProc

    End Function
#End Region
End Class
#End Region
