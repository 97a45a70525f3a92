Partial Friend Class FMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents cmdFAQs As ColCommandButton
	Public WithEvents cmdSaveProfile As ColCommandButton
	Public WithEvents cmdCreateReport As ColCommandButton
	Public WithEvents cmdManageInvoices As ColCommandButton
	Public WithEvents lblHeader As System.Windows.Forms.Label
	Public WithEvents shpHeader As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents imgSwish As System.Windows.Forms.PictureBox
	Public WithEvents lblSwish As System.Windows.Forms.Label
	Public WithEvents cmdLookupIDs As ColCommandButtonArray
	Public WithEvents lblBusHours As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents optBusHours As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optRptOutputType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optRptType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optSortCriteria As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents radRange As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents shpSortFocus As OvalShapeArray
	Public WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
#End Region
End Class
