' Stands in for AxMSComCtl2.AxMonthView, the Windows Forms wrapper of the MonthView ActiveX calendar,
' and its event-argument classes, as a plain control over MonthCalendar.
Namespace Global.AxMSComCtl2

    ''' <summary>Key typed in the month view, as a character code.</summary>
    Public Class DMonthViewEvents_KeyPressEvent
        Public keyAscii As Short
        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    ''' <summary>Date the user double-clicked.</summary>
    Public Class DMonthViewEvents_DateDblClickEvent
        Public dateDblClicked As Date
        Public Sub New(ByVal dateDblClicked As Date)
            Me.dateDblClicked = dateDblClicked
        End Sub
    End Class

    Public Class AxMonthView
        Inherits MonthCalendar
        Implements System.ComponentModel.ISupportInitialize

        Private m_dtLastPick As Date
        Private m_dtLastPickTime As Date

        Public Event KeyPressEvent(ByVal sender As Object, ByVal e As DMonthViewEvents_KeyPressEvent)
        Public Event DateDblClick(ByVal sender As Object, ByVal e As DMonthViewEvents_DateDblClickEvent)

        Public Sub New()
            MaxSelectionCount = 1
        End Sub

        ''' <summary>The ActiveX property blob of the designer; nothing in it is used.</summary>
        Public Property OcxState As AxHost.State

        ''' <summary>The selected date.</summary>
        Public Property Value As Date
            Get
                Return SelectionStart.Date
            End Get
            Set(ByVal Value As Date)
                SetDate(Value)
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            RaiseEvent KeyPressEvent(Me, New DMonthViewEvents_KeyPressEvent(CShort(AscW(e.KeyChar))))
        End Sub

        ' Two mouse picks of the same date within the double-click time make a double click.
        Protected Overrides Sub OnDateSelected(ByVal e As DateRangeEventArgs)
            MyBase.OnDateSelected(e)
            If e.Start.Date = m_dtLastPick And Now.Subtract(m_dtLastPickTime).TotalMilliseconds <= SystemInformation.DoubleClickTime Then
                m_dtLastPickTime = Date.MinValue
                RaiseEvent DateDblClick(Me, New DMonthViewEvents_DateDblClickEvent(e.Start.Date))
            Else
                m_dtLastPick = e.Start.Date
                m_dtLastPickTime = Now
            End If
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
