' Stands in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6 (BaseControlArray,
' RadioButtonArray, LabelArray, TextBoxArray, CheckBoxArray): VB6 control arrays, elements found by
' their Index, element events raised again by the array with the element as sender.

Imports System.ComponentModel
Imports System.Windows.Forms

Namespace VB6

    ''' <summary>
    ''' Keeps the elements by the Index given to SetIndex (indices may start at 1 or have gaps).
    ''' Element events are hooked up at EndInit, once the form's handlers are attached to the array,
    ''' or at SetIndex when no BeginInit is pending.
    ''' </summary>
    Public MustInherit Class BaseControlArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_oItems As New SortedDictionary(Of Short, Object)
        Private ReadOnly m_oHooked As New List(Of Object)
        Private m_bInitialising As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New()
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        ''' <summary>Wires the events of one element to the array's own events.</summary>
        Protected Overridable Sub HookUpControlEvents(ByVal o As Object)
        End Sub

        ''' <summary>The type of the elements this array holds.</summary>
        Protected Overridable Function GetControlInstanceType() As System.Type
            Return GetType(Object)
        End Function

        Protected Function BaseCanExtend(ByVal Target As Object) As Boolean
            Return GetControlInstanceType().IsInstanceOfType(Target)
        End Function

        ''' <summary>The index of an element, or -1 when it is not in the array.</summary>
        Protected Function BaseGetIndex(ByVal o As Object) As Short
            For Each oPair As KeyValuePair(Of Short, Object) In m_oItems
                If oPair.Value Is o Then Return oPair.Key
            Next
            Return -1
        End Function

        Protected Sub BaseSetIndex(ByVal o As Object, ByVal Index As Short)
            BaseResetIndex(o)
            m_oItems(Index) = o
            If Not m_bInitialising Then Hook(o)
        End Sub

        Protected Function BaseShouldSerializeIndex(ByVal o As Object) As Boolean
            Return BaseGetIndex(o) >= 0
        End Function

        Protected Sub BaseResetIndex(ByVal o As Object)
            Dim iIndex As Short = BaseGetIndex(o)
            If iIndex >= 0 Then m_oItems.Remove(iIndex)
        End Sub

        Protected Function BaseGetItem(ByVal Index As Short) As Object
            Dim o As Object = Nothing
            If Not m_oItems.TryGetValue(Index, o) Then
                Throw New IndexOutOfRangeException("Control array element " & Index & " doesn't exist.")
            End If
            Return o
        End Function

        ''' <summary>The number of elements.</summary>
        Public Function Count() As Short
            Return CShort(m_oItems.Count)
        End Function

        Private Sub Hook(ByVal o As Object)
            If m_oHooked.Contains(o) Then Exit Sub
            m_oHooked.Add(o)
            HookUpControlEvents(o)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_bInitialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_bInitialising = False
            For Each o As Object In m_oItems.Values
                Hook(o)
            Next
        End Sub
    End Class

    ''' <summary>The members every typed array has: its elements as T by Index.</summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits BaseControlArray

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return CType(BaseGetItem(Index), T)
            End Get
        End Property

        Public Function GetIndex(ByVal o As T) As Short
            Return BaseGetIndex(o)
        End Function

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Protected Overrides Function GetControlInstanceType() As System.Type
            Return GetType(T)
        End Function
    End Class

    ''' <summary>An array of option buttons.</summary>
    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)

        Public Event CheckedChanged As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
            Dim ctl As RadioButton = CType(o, RadioButton)
            AddHandler ctl.CheckedChanged, Sub(sender, e) RaiseEvent CheckedChanged(sender, e)
            AddHandler ctl.Enter, Sub(sender, e) RaiseEvent Enter(sender, e)
            AddHandler ctl.Leave, Sub(sender, e) RaiseEvent Leave(sender, e)
        End Sub
    End Class

    ''' <summary>An array of check boxes.</summary>
    Public Class CheckBoxArray
        Inherits ControlArray(Of CheckBox)

        Public Event CheckStateChanged As EventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
            Dim ctl As CheckBox = CType(o, CheckBox)
            AddHandler ctl.CheckStateChanged, Sub(sender, e) RaiseEvent CheckStateChanged(sender, e)
        End Sub
    End Class

    ''' <summary>
    ''' An array of text boxes. Validating passes the element's own CancelEventArgs, so a handler
    ''' that sets Cancel keeps the focus in that box.
    ''' </summary>
    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)

        Public Event Enter As EventHandler
        Public Event Validating As CancelEventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Object)
            Dim ctl As TextBox = CType(o, TextBox)
            AddHandler ctl.Enter, Sub(sender, e) RaiseEvent Enter(sender, e)
            AddHandler ctl.Validating, Sub(sender, e) RaiseEvent Validating(sender, e)
        End Sub
    End Class

    ''' <summary>An array of labels.</summary>
    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
