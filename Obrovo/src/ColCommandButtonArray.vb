Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' The designer shows Index on each ColCommandButton and finds GetIndex, SetIndex,
''' ShouldSerializeIndex and ResetIndex by those names, so they must keep them.
''' </summary>
<ProvideProperty("Index", GetType(ColCommandButton))> Friend Class ColCommandButtonArray
	Inherits Microsoft.VisualBasic.Compatibility.VB6.BaseControlArray
	Implements IExtenderProvider

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal Container As IContainer)
		MyBase.New(Container)
    End Sub
    
    Public Event MouseHover As EventHandler
    Public Event SystemColorsChanged As EventHandler
    Public Event Resize As EventHandler
    Public Event Enter As EventHandler
    Public Event Leave As EventHandler
    Public Event LostFocus As EventHandler
    Public Event GotFocus As EventHandler
    Public Event Validating As System.ComponentModel.CancelEventHandler
    Public Event Click As EventHandler
    
	Public Function CanExtend(ByVal Target As Object) As Boolean Implements IExtenderProvider.CanExtend
		' Any other type leaves the result at its default of False.
		If TypeOf Target Is Obrovo.ColCommandButton Then
			CanExtend = BaseCanExtend(Target)
		End If
	End Function
	
	
	Public Function GetIndex(ByVal o As Obrovo.ColCommandButton) As Short
		GetIndex = BaseGetIndex(o)
	End Function
	
	Public Sub SetIndex(ByVal o As Obrovo.ColCommandButton, ByVal Index As Short)
		BaseSetIndex(o, Index)
	End Sub
	
	Public Function ShouldSerializeIndex(ByVal o As Obrovo.ColCommandButton) As Boolean
		ShouldSerializeIndex = BaseShouldSerializeIndex(o)
	End Function
	
	Public Sub ResetIndex(ByVal o As Obrovo.ColCommandButton)
		BaseResetIndex(o)
	End Sub
	
	Default Public ReadOnly Property Item(ByVal Index As Short) As Obrovo.ColCommandButton
		Get
			Item = CType(BaseGetItem(Index), Obrovo.ColCommandButton)
		End Get
	End Property
	
    Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
        ' Since the BaseControlArray class can create arrays of any Control, it must use reflection
        ' to locate events and hook them up. If you use a specific type of control, however, you can
        ' skip the reflection and hook them up directly for better performance. Do this by adding the
        ' Handles XXX.EventName clause to the ControlArray_EventName method definitions, and then
        ' removing all code from this HookUpControlEvents method except for the cast to the control
        ' type. For example:
        '
        ' Dim ctl as ctlChildX = CType(o, ctlChildX)
        '
        ' UPGRADE_WARNING: (1045) Early binding on the base class means that the compiler can't check to make sure the 2nd through Nth controls in this array have any events that match the first
        Dim ctl As ColCommandButton = CType(o, ColCommandButton)

        ' Each XxxEvent is the hidden delegate field behind the event of that name and is Nothing
        ' while no handler is attached, so a button is only wired for events the form already
        ' handles when the button is hooked up.
        If (Not IsNothing(ResizeEvent)) Then AddHandler ctl.Resize, AddressOf HandleResize
        If (Not IsNothing(EnterEvent)) Then AddHandler ctl.Enter, AddressOf HandleEnter
        If (Not IsNothing(LeaveEvent)) Then AddHandler ctl.Leave, AddressOf HandleLeave
        If (Not IsNothing(LostFocusEvent)) Then AddHandler ctl.LostFocus, AddressOf HandleLostFocus
        If (Not IsNothing(GotFocusEvent)) Then AddHandler ctl.GotFocus, AddressOf HandleGotFocus
        If (Not IsNothing(ValidatingEvent)) Then AddHandler ctl.Validating, AddressOf HandleValidating
        If (Not IsNothing(ClickEvent)) Then AddHandler ctl.Click, AddressOf HandleClick

    End Sub

    ''' <summary>
    ''' The sender passed on is the button itself, so one form handler can tell which button fired
    ''' by calling GetIndex on it.
    ''' </summary>
    Private Sub HandleResize(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Resize(sender, e)
    End Sub

    Private Sub HandleEnter(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Enter(sender, e)
    End Sub

    Private Sub HandleLeave(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Leave(sender, e)
    End Sub

    Private Sub HandleLostFocus(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent LostFocus(sender, e)
    End Sub

    Private Sub HandleGotFocus(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent GotFocus(sender, e)
    End Sub

    ''' <summary>
    ''' The same CancelEventArgs is passed on, so a form handler that sets Cancel stops focus
    ''' leaving that button.
    ''' </summary>
    Private Sub HandleValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        RaiseEvent Validating(sender, e)
    End Sub

    Private Sub HandleClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    
    ''' <summary>
    ''' Tells the base class which control type this array holds.
    ''' </summary>
    Protected Overrides Function GetControlInstanceType() As System.Type
        Return GetType(ColCommandButton)
    End Function
    
End Class
