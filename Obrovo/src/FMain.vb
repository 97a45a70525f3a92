Option Strict Off
Option Explicit On

Imports ADOX
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Imports WshShell = IWshRuntimeLibrary.WshShell
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' One adapter is created per form instance and lives as long as the form.
	''' </summary>
	Dim MyAdapter As New ADODB.RecordsetAdapter
	''' <summary>
	''' This is Nothing until a table is assigned, so any code that reads it first has to allow for
	''' Nothing.
	''' </summary>
	Dim MyTable As DataTable
	'----------------------------------------------------------------------
	' App Name: iClass
	' Form Name: FMain
	' Purpose: Main module for Obrovo reporting solution.
	'   ver.1.00 - Original version
	' Modifications
	'   2010-06-26  Modified report generation to support Access 2007 *.accdb files (use of VBA objects, fso, is no longer supported).
	' 	Instead converting to Crystal, using own XSLT processor and MS COM objects direct.
	'   2011-03-21  Modified to use cascading parameters
	'   2011-04-13  Fixed bug where automated output directory does not meet 255 character output limit.
	'   2011-05-19  Added the ability to use radio buttons to re-order the summary report fields.
	'   2011-06-16  Added the ability to toggle between Obrovo MetroLink and BAXi reporting modules.
	'   2011-01-09  Modified to generate additional info in S1, S3, S5, and S6 tabs: origin/dest zones, entrance/exit time to/from zones.
	'   2013-01-10  Added ability to generate PDF and eInvoice file reports
	'						Added ability to use current year for reports instead of fiscal year (part of General Settings in Options form)
	'						Extracted instruction to external file for simplified maintainence.
	'   2013-06-04  Create log file for debugging purposes - count errors arising from empty records.
	'   2013-06-13  Added ability to generate eInvoice for outside toll operators.
	'   2014-01-10  Modified eInvoice generation to directly support generate of multiple invoices (for multiple toll operators)
	Const mMOD_NAME As String = "FMain"

	''' <summary>
	''' These three dialogs share the FRichTextBox type and are told apart only by which field holds
	''' them.
	''' </summary>
	Private m_frmInstructions As FRichTextBox
	Private m_frmDisclaimer As FRichTextBox
	Private m_frmFAQs As FRichTextBox
	''' <summary>
	''' This field is not WithEvents, so this class cannot handle any events raised by the invoice
	''' manager through Handles clauses.
	''' </summary>
	Dim m_frmManageInvoices As ManageInvoices
	''' <summary>
	''' WithEvents lets Handles clauses in this class receive events from the business-hours form.
	''' The two forms below are declared the same way, so each one's events are handled here.
	''' </summary>
	Private WithEvents m_frmAdvBusHours As FBusinessHours
	Private WithEvents m_frmAdvBznzHours As FBznzHours
	'================================================================================
	' Private Constants
	'================================================================================
	Const m_ROWS As Short = 5000
	Const m_SUMMARY_FIELDS_S1 As Short = 10
    Const m_WEEKDAY_FIELDS_S1 As Short = 41
	Const m_WEEKDAY_FIELDS_S3 As Short = 16
    Const m_BUSHRS_FIELDS_S1 As Short = 18
	Const m_BUSHRS_FIELDS_S2 As Short = 16
	Const m_TEMPDATA_OFFSET As Short = 4

	'================================================================================
	' Private Member Variables
	'================================================================================
	Dim oFrmWait As FWait
	''' <summary>
	''' This is Nothing until the profile-selection form is created.
	''' </summary>
	Dim oForm As SelectProfiles
	Dim m_strAdvBusDays As String ' Stored advanced business hour band day selections.
	Dim m_strAdvNonBusDays As String ' Stored advanced nonbusiness hour band day selections.
	Dim m_oProfile As CProfile ' Current working profile object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it, so
        ' this call has to stay first.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are disposed only when Disposing is True. On the finalizer path, other
        ' managed objects may already have been finalized and must not be touched.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose must run whether Disposing is True or False, so that the form's window
        ' handle is always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This ToolTip is a designer component, released along with the other components when the form
    ''' is disposed.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdLoadProfile As System.Windows.Forms.Button
    Public WithEvents lblViewDisclaimer As System.Windows.Forms.Label
    Public WithEvents cmdInstructions As ColCommandButton
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents txtOutputFile As System.Windows.Forms.TextBox
    Public WithEvents lblAcctID As System.Windows.Forms.Label
End Class
