''' <summary>
''' The real screen as the host example joins it (TD03Host.Host.LoadScreen), shown in its window, driven through its
''' controls by name as a user drives them.
''' </summary>
Public Class Screen
    Implements IDisposable

    Public ReadOnly Browser As New Form With {.ClientSize = New Size(760, 560)}
    Public ReadOnly Main As TD03WS.uiMstTender

    Public Sub New(Optional ByVal parameter As String = TD03Host.Host.DefaultParameter)
        Main = TD03Host.Host.LoadScreen(Browser, parameter)
        Browser.Show()
        Ui.Pump()
    End Sub

    Public Function Ctl(Of T As Control)(ByVal name As String) As T
        Return Ui.Find(Of T)(Main, name)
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

    Public Sub ClickLink(ByVal name As String)
        Dim link As LinkLabel = Ctl(Of LinkLabel)(name)
        link.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        Ui.Pump()
    End Sub

    ''' <summary>Types into a field (it keeps the focus until another control takes it).</summary>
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

    Public Function ListNames() As String
        Dim names As New List(Of String)
        For Each row As DataGridViewRow In List.Rows
            names.Add(CStr(row.Cells("tender_name").Value))
        Next
        Return String.Join(",", names)
    End Function

    ''' <summary>Load (when the list is empty), then a double-click on a row of the list.</summary>
    Public Sub Open(ByVal row As Integer)
        If List.RowCount = 0 Then Press("tbtnLoad")
        Ui.ClickCell(List, "tender_name", row, "OnCellDoubleClick")
    End Sub

    ''' <summary>The Project "...": picks the first top-level project (P01), loads its budget tree and takes a row.</summary>
    Public Sub ChooseBudget(ByVal treeRow As Integer)
        Ui.OnForm(Of TD03WS.DIALOG.dlgSelect_Budget)(Sub(dialog)
                                                         Ui.Press(dialog, "...")
                                                         Ui.Press(dialog, "Load Budget")
                                                         Dim tree As DataGridView = Ui.Find(Of Control)(dialog, "DgvMstProject").Controls(0)
                                                         tree.CurrentCell = tree(0, treeRow)
                                                         Ui.Press(dialog, "Ok")
                                                     End Sub)
        Ui.OnForm(Of TD03WS.DIALOG.dlgSelect_Project)(Sub(dialog)
                                                          Ui.Press(dialog, "Load Project")
                                                          Ui.ClickCell(Ui.Find(Of DataGridView)(dialog, "DgvProject"), "check", 0)
                                                          Ui.Press(dialog, "OK")
                                                      End Sub)
        Click("btnBudget")
    End Sub

    ''' <summary>The currency "...": takes a row of the lookup, or cancels it (row -1).</summary>
    Public Sub ChooseCurrency(ByVal row As Integer)
        Ui.OnForm(Of TD03WS.dlg)(Sub(dialog)
                                     If row < 0 Then
                                         Ui.Press(dialog, "Cancel")
                                     Else
                                         Ui.ClickCell(Ui.Find(Of DataGridView)(dialog, "dgvLookup"), "Currency_id", row)
                                         Ui.Press(dialog, "OK")
                                     End If
                                 End Sub)
        Click("obj_btn_currency")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Browser.Dispose()
        Ui.Pump()
    End Sub
End Class
