' Stands in for GIF89Lib, the type library of the animated-GIF ActiveX control: the interface that
' AxGIF89Lib.AxGif89a reaches the control through. No ActiveX control can be hosted under Mono, so
' nothing here implements it.
Public Interface IGif89a
    Property Enabled As Boolean
    ReadOnly Property Window As Integer
    Property AutoStart As Boolean
    Property Speed As Integer
    Property Glass As Boolean
    Property AutoSize As Boolean
    Property Embed As Boolean
    Property FileName As String
    Sub Play()
    Sub [Stop]()
    Sub AboutBox()
End Interface
