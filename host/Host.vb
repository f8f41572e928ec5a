' The host program's part, as an example: it loads the Master Tender screen into a window.
'   TD03Host [PARAMETER]            the screen, PARAMETER as "PROGID=...;SESSIONID=...;CHANNEL=..."
'   TD03Host rekanan <project_id>   also opens dlgRekanan for that project over the screen and prints the lines it returns
Public Module Host
    Public Const DefaultParameter As String = "PROGID=TD03;CHANNEL=KSN"

    Public Sub Main(ByVal args() As String)
        Dim browser As New Form With {.Text = "Master Tender", .ClientSize = New Size(760, 560)}
        Dim screen As TD03WS.uiMstTender = LoadScreen(browser, If(args.Length = 1, args(0), DefaultParameter))
        If args.Length = 2 AndAlso args(0) = "rekanan" Then
            AddHandler browser.Shown, Sub() PrintLines(OpenRekanan(browser, screen, args(1)))
        End If
        Application.Run(browser)
    End Sub

    ''' <summary>Creates the screen, hands it the host and the parameter, and docks it in the host.</summary>
    Public Function LoadScreen(ByVal browser As Form, ByVal parameter As String) As TD03WS.uiMstTender
        Dim screen As New TD03WS.uiMstTender
        screen.Name = "MainControl"
        screen.Browser = browser
        screen.Parameter = parameter
        screen.Dock = DockStyle.Fill
        browser.Controls.Add(screen)
        Return screen
    End Function

    ''' <summary>The tender lines that dlgRekanan returns for a project, or Nothing.</summary>
    Public Function OpenRekanan(ByVal browser As Form, ByVal screen As TD03WS.uiMstTender, ByVal project_id As String) As DataTable
        Dim dialog As New TD03WS.dlgRekanan
        dialog.dlgSet_projectid(project_id)
        Dim result As Collection = dialog.OpenDialog(browser, screen, screen.GetValueFromParameter(screen.GetParameterCollection(screen.Parameter), "CHANNEL"))
        If result Is Nothing Then Return Nothing
        Return result("ITEM_NEW")
    End Function

    Private Sub PrintLines(ByVal lines As DataTable)
        If lines Is Nothing Then Exit Sub
        For Each line As DataRow In lines.Rows
            Console.WriteLine(String.Join(vbTab, line.ItemArray))
        Next
    End Sub
End Module
