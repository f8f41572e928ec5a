''' <summary>
''' The real screen as the host example joins it (TD03Host.Host.LoadScreen), shown in its window, driven through its
''' controls by name as a user drives them.
''' </summary>
Public Class Screen
    Implements IDisposable

    Public ReadOnly Browser As New Form With {.ClientSize = New Size(760, 560)}
    Public ReadOnly Main As TD03WS.uiMstTender

    Public Sub New()
        Main = TD03Host.Host.LoadScreen(Browser, TD03Host.Host.DefaultParameter)
        Browser.Show()
        Ui.Pump()
    End Sub

    Public Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(Main.Controls.Find(name, True)(0), T)
    End Function

    Public Function Tool(ByVal name As String) As ToolStripItem
        Dim item As ToolStripItem = Ctl(Of ToolStrip)("tbrMain").Items(name)
        Return If(item, Ctl(Of ToolStrip)("bnList").Items(name))
    End Function

    ''' <summary>Clicks a toolbar or list-navigator button, as the mouse does (nothing when it is disabled).</summary>
    Public Sub Press(ByVal name As String)
        If Tool(name).Enabled Then Tool(name).PerformClick()
        Ui.Pump()
    End Sub

    Public Sub Click(ByVal name As String)
        Ctl(Of Control)(name).Focus()
        CType(Ctl(Of Control)(name), IButtonControl).PerformClick()
        Ui.Pump()
    End Sub

    ''' <summary>Types into a field and leaves it.</summary>
    Public Sub Type(ByVal name As String, ByVal text As String)
        Dim field As Control = Ctl(Of Control)(name)
        field.Focus()
        field.Text = text
        Ui.Pump()
    End Sub

    Public Property Tab() As Integer
        Get
            Return Ctl(Of TabControl)("ftabMain").SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Ctl(Of TabControl)("ftabMain").SelectedIndex = value
            Ui.Pump()
        End Set
    End Property

    Public Function Text(ByVal name As String) As String
        Return Ctl(Of Control)(name).Text
    End Function

    Public ReadOnly Property List() As DataGridView
        Get
            Return Ctl(Of DataGridView)("DgvMstTender")
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Browser.Dispose()
        Ui.Pump()
    End Sub
End Class
