Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' The sort-criteria focus ovals, indexed in step with optSortCriteria so each option shows and
''' hides its own oval.
''' </summary>
Friend Class OvalShapeArray
	Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseControlArray

	Public Sub New(ByVal Container As IContainer)
		MyBase.New(Container)
	End Sub

	Public Sub SetIndex(ByVal o As Microsoft.VisualBasic.PowerPacks.OvalShape, ByVal Index As Short)
		BaseSetIndex(o, Index)
	End Sub

	Default Public ReadOnly Property Item(ByVal Index As Short) As Microsoft.VisualBasic.PowerPacks.OvalShape
		Get
			Item = CType(BaseGetItem(Index), Microsoft.VisualBasic.PowerPacks.OvalShape)
		End Get
	End Property

End Class
