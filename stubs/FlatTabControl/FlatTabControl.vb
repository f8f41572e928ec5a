' Stand-in for the FlatTabControl control (outside code, not served here): a TabControl with the myBackColor
' property that the screen's designer sets, used as its background.
Public Class FlatTabControl
    Inherits TabControl

    Public Property myBackColor() As Color
        Get
            Return BackColor
        End Get
        Set(ByVal value As Color)
            BackColor = value
        End Set
    End Property
End Class
