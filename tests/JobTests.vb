Imports Xunit
Imports TD03WS.DIALOG

''' <summary>One short test for each job of the Master Tender module, run as a user runs it.</summary>
Public Class JobTests

    ''' <summary>
    ''' The start string allows the channel to be changed, which is why the channel search box must
    ''' come up enabled. With nothing loaded or opened yet, Load is on, Save is off and the page
    ''' size box starts at 10.
    ''' </summary>
    <Fact> Public Sub Start_ShowsTheScreenWithItsToolbarTabsAndSettings()
        Ui.Run(Sub()
                   Using s As New Screen("PROGID=TD03;CHANNEL=KSN;CHANNEL_CANBE_CHANGED=True")
                       For Each name As String In {"tbtnNew", "tbtnLoad", "tbtnSave", "tbtnDel", "tbtnPrint", "tbtnQuery", "tbtnFirst", "tbtnPrev", "tbtnNext", "tbtnLast"}
                           Assert.True(s.Tool(name).Visible, name)
                       Next
                       Dim tabs As TabControl = s.Ctl(Of TabControl)("ftabMain")
                       Assert.Equal("List", tabs.TabPages(0).Text)
                       Assert.Equal("Data", tabs.TabPages(1).Text)
                       Assert.Equal("10", s.Tool("bnrow").Text)
                       Assert.True(s.Tool("tbtnLoad").Enabled)
                       Assert.False(s.Tool("tbtnSave").Enabled)
                       Assert.True(s.Ctl(Of CheckBox)("chkSearchChannel").Enabled)
                       ' Three organisation units are expected in the unit combo before any tender
                       ' is opened.
                       Assert.Equal(3, s.Ctl(Of ComboBox)("obj_strukturunit_id").Items.Count)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Load_ListsTheTendersOfTheChannel()
        Ui.Run(Sub()
                   ' Only the rows under P0101 and P0102 are expected in the list. The row named
                   ' Other channel, under P02, must be left out, and its absence is what this test
                   ' checks.
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Other channel", 100, "P02"}, {"Beta", 200, "P0102"})
                   Using s As New Screen
                       s.Press("tbtnLoad")
                       Assert.Equal("Alpha,Beta", s.ListNames())
                       ' The grid cell holds the project id, but the row's bound record also
                       ' carries the project name, here the one for P0101.
                       Assert.Equal("Struktur Bangunan", s.List.Rows(0).Cells("project_id").OwningRow.DataBoundItem("project_name"))
                       ' Two listed rows against a page size of 10 give one page.
                       Assert.Equal("1", s.Tool("bntotalPages").Text)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub PageButtons_MoveThroughThePages()
        Ui.Run(Sub()
                   ' Five tenders at two rows a page give ceil(5 / 2) = 3 pages: T1,T2, then
                   ' T3,T4, then T5 alone.
                   Db.Tenders({"T1", 1, "P03"}, {"T2", 1, "P03"}, {"T3", 1, "P03"}, {"T4", 1, "P03"}, {"T5", 1, "P03"})
                   Using s As New Screen
                       s.Tool("bnrow").Text = "2"
                       s.Press("tbtnLoad")
                       Assert.Equal("T1,T2", s.ListNames())
                       Assert.Equal("3", s.Tool("bntotalPages").Text)
                       ' On the first page both backward buttons are off. On the last page Next is
                       ' off and the page box reads 3.
                       Assert.False(s.Tool("bnMovePreviousItem").Enabled)
                       Assert.False(s.Tool("bnMoveFirstItem").Enabled)
                       s.Press("bnMoveNextItem")
                       Assert.Equal("T3,T4", s.ListNames())
                       s.Press("bnMoveLastItem")
                       Assert.Equal("T5", s.ListNames())
                       Assert.Equal("3", s.Tool("bnpage").Text)
                       Assert.False(s.Tool("bnMoveNextItem").Enabled)
                       ' Previous from page 3 goes to page 2, and First then returns to page 1.
                       s.Press("bnMovePreviousItem")
                       Assert.Equal("T3,T4", s.ListNames())
                       s.Press("bnMoveFirstItem")
                       Assert.Equal("T1,T2", s.ListNames())
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Query_FiltersTheListWithCriteriaFromTheQueryBuilder()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"})
                   Using s As New Screen
                       s.Press("tbtnQuery")
                       Assert.True(s.Ctl(Of Panel)("PnlDfSearch").Visible)
                       s.Ctl(Of CheckBox)("chkAdvSearch").Checked = True
                       Ui.OnForm(Of TD03WS.dlgQueryBuilder)(Sub(dialog)
                                                                Ui.Find(Of ComboBox)(dialog, "cboColumn").SelectedItem = "tender_name"
                                                                Ui.Find(Of ComboBox)(dialog, "cboOperator").SelectedItem = "like"
                                                                Ui.Find(Of TextBox)(dialog, "txtValue").Text = "B%"
                                                                Ui.Press(dialog, "Add")
                                                                Ui.Press(dialog, "OK")
                                                            End Sub)
                       s.ClickLink("lbl_adv_query")
                       ' The builder joins column, operator and value and quotes the value. Since
                       ' % in a like pattern matches any run of characters, only Beta passes B%.
                       Assert.Equal("tender_name like 'B%'", s.Text("txtAdvSearch"))
                       s.Press("tbtnLoad")
                       Assert.Equal("Beta", s.ListNames())
                       ' Clearing the advanced text drops the criterion, so the next load lists
                       ' both tenders again.
                       s.ClickLink("lbl_adv_clear")
                       s.Press("tbtnLoad")
                       Assert.Equal("Alpha,Beta", s.ListNames())
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Open_FillsTheDataTabFromTheService()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 1500, "P0101"})
                   Using s As New Screen
                       ' Opening row 0 moves to tab 1, the Data tab. The first seeded tender is
                       ' expected as TD000001, and its amount 1500 shows with a thousands
                       ' separator and two decimals as 1,500.00, next to the project name and unit
                       ' for P0101.
                       s.Open(0)
                       Assert.Equal(1, s.Tab)
                       Assert.Equal("TD000001", s.Text("obj_Tender_id"))
                       Assert.Equal("Alpha", s.Text("obj_Tender_name"))
                       Assert.Equal("1,500.00", s.Text("obj_Tender_idr"))
                       Assert.Equal("Struktur Bangunan", s.Text("obj_project_name"))
                       Assert.Equal("SU01", s.Text("obj_strukturunit_id"))
                       Assert.True(s.Tool("tbtnSave").Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Next_AsksToSaveAChangeThenMoves()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"})
                   Using s As New Screen
                       s.Open(0)
                       ' Typing a new name marks the record as changed, so Next asks whether to
                       ' save before it moves.
                       s.Type("obj_Tender_name", "Alpha changed")
                       Ui.OnMessage("No")
                       s.Press("tbtnNext")
                       ' The expected text keeps the space before the line break. After the answer
                       ' No, the screen is on Beta and the database still holds the old name
                       ' Alpha.
                       Assert.Equal("Data has been changed. " & vbCrLf & "Save data changes before move to next record ?", Ui.Messages(0))
                       Assert.Equal("Beta", s.Text("obj_Tender_name"))
                       Assert.Equal("Alpha", Db.Scalar("SELECT tender_name FROM mst_tender WHERE tender_id = 'TD000001'"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub New_OpensAnEmptyTender()
        Ui.Run(Sub()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       Assert.Equal(1, s.Tab)
                       ' A new tender has no id until it is saved, its IDR box starts at 0.00 and
                       ' Save is on at once.
                       Assert.Equal("", s.Text("obj_Tender_id"))
                       Assert.Equal("", s.Text("obj_Tender_name"))
                       Assert.Equal("0.00", s.Text("obj_Tender_idr"))
                       Assert.True(s.Tool("tbtnSave").Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Budget_TakesTheChosenProjectOfTheTree()
        Ui.Run(Sub()
                   ' This seeded tender of 50,000,000 on P0102 matches the gap between the
                   ' expected budget and actual amounts below: 150,000,000 − 50,000,000 =
                   ' 100,000,000.
                   Db.Tenders({"Earlier", 50000000, "P0102"})
                   Using s As New Screen
                       Dim tree As New List(Of String)
                       Ui.OnForm(Of dlgSelect_Budget)(Sub(dialog)
                                                          Ui.Press(dialog, "...")
                                                          Ui.Press(dialog, "Load Budget")
                                                          ' The tree grid is the first child control of
                                                          ' DgvMstProject. Each first-column value is trimmed
                                                          ' at its end only, so the recorded text keeps its
                                                          ' leading indent.
                                                          Dim grid As DataGridView = Ui.Find(Of Control)(dialog, "DgvMstProject").Controls(0)
                                                          For row As Integer = 0 To grid.RowCount - 1
                                                              tree.Add(CStr(grid(0, row).Value).TrimEnd())
                                                          Next
                                                          ' Row 2 is the leaf P0102, the third line of the
                                                          ' tree checked below.
                                                          grid.CurrentCell = grid(0, 2)
                                                          Ui.Press(dialog, "Ok")
                                                      End Sub)
                       Ui.OnForm(Of dlgSelect_Project)(Sub(dialog)
                                                           Ui.Press(dialog, "Load Project")
                                                           Dim projects As DataGridView = Ui.Find(Of DataGridView)(dialog, "DgvProject")
                                                           ' Two projects are listed for the chosen budget.
                                                           ' Ticking row 0 and pressing OK must leave P0102,
                                                           ' Instalasi Listrik and SU03 on the screen.
                                                           Assert.Equal(2, projects.RowCount)
                                                           Ui.ClickCell(projects, "check", 0)
                                                           Ui.Press(dialog, "OK")
                                                       End Sub)
                       s.Press("tbtnNew")
                       s.Click("btnBudget")
                       ' P01 and P0101 carry the signs - and +, the leaf P0102 has none, and each
                       ' level is indented further.
                       Assert.Equal({"- P01", "    + P0101", "       P0102"}, tree.ToArray())
                       Assert.Equal("P0102", s.Text("obj_Project_id"))
                       Assert.Equal("Instalasi Listrik", s.Text("obj_project_name"))
                       Assert.Equal("SU03", s.Text("obj_strukturunit_id"))
                       Assert.Equal("150,000,000.00", s.Text("obj_budgetproject_idr"))
                       Assert.Equal("100,000,000.00", s.Text("obj_actualbudget"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Currency_SwitchesTheEditableAmounts()
        Ui.Run(Sub()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       ' Currency index 1 is USD: the IDR amount becomes read-only while the
                       ' foreign amount and rate open for input. Index 0, IDR, reverses this and
                       ' sets the rate back to 1.00.
                       s.ChooseCurrency(1)
                       Assert.Equal("USD", s.Text("obj_Currency_id"))
                       Assert.True(s.Ctl(Of TextBox)("obj_Tender_idr").ReadOnly)
                       Assert.False(s.Ctl(Of TextBox)("obj_Tender_Foreign").ReadOnly)
                       Assert.False(s.Ctl(Of TextBox)("obj_Tender_Foreignrate").ReadOnly)
                       s.ChooseCurrency(0)
                       Assert.Equal("IDR", s.Text("obj_Currency_id"))
                       Assert.False(s.Ctl(Of TextBox)("obj_Tender_idr").ReadOnly)
                       Assert.True(s.Ctl(Of TextBox)("obj_Tender_Foreign").ReadOnly)
                       Assert.Equal("1.00", s.Text("obj_Tender_Foreignrate"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub ForeignTimesRate_IsTheIdrThatIsSaved()
        Ui.Run(Sub()
                   Db.Tenders()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       s.ChooseBudget(2)
                       s.Type("obj_Tender_name", "Kabel")
                       s.ChooseCurrency(1)
                       ' Ten USD at a rate of 15000 give 10 × 15000 = 150,000 IDR, shown as
                       ' 150,000.00 once focus has left the rate box, and stored as 150000.
                       s.Type("obj_Tender_Foreign", "10")
                       s.Type("obj_Tender_Foreignrate", "15000")
                       s.Ctl(Of Control)("obj_Tender_name").Focus()
                       Ui.Pump()
                       Assert.Equal("150,000.00", s.Text("obj_Tender_idr"))
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       Assert.Equal(150000D, CDec(Db.Scalar("SELECT tender_idr FROM mst_tender WHERE tender_name = 'Kabel'")))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Save_InsertsThenUpdatesTheTender()
        Ui.Run(Sub()
                   Db.Tenders()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       ' Budget choice 2 must give project P0102 and unit SU03, which the stored
                       ' row is checked for below.
                       s.ChooseBudget(2)
                       s.Type("obj_Tender_name", "Panel Listrik")
                       s.Type("obj_Tender_idr", "1000000")
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       ' The first save inserts the tender. The screen gets id TD000001, the
                       ' creator is admin and the typed 1000000 is stored as 1000000.00.
                       Assert.Equal("Data Saved", Ui.Messages(0))
                       Assert.Equal("TD000001", s.Text("obj_Tender_id"))
                       Assert.Equal("admin P0102 SU03 1000000.00", Db.Scalar("SELECT tender_createby || ' ' || project_id || ' ' || strukturunit_id || ' ' || tender_idr FROM mst_tender WHERE tender_name = 'Panel Listrik'"))

                       ' A second save of the same record updates it: the id stays TD000001,
                       ' string_agg over the whole table yields one row only, and the modifier is
                       ' admin.
                       s.Type("obj_Tender_name", "Panel Listrik 2")
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       Assert.Equal("TD000001", s.Text("obj_Tender_id"))
                       Assert.Equal("Panel Listrik 2 admin", Db.Scalar("SELECT string_agg(tender_name || ' ' || tender_modifyby, ',') FROM mst_tender"))

                       ' A third save with nothing changed gives a different message, expected at
                       ' index 2, the third message recorded.
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       Assert.Equal("All changes has been saved", Ui.Messages(2))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Delete_RemovesTheTenderAndOpensTheNext()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"}, {"Gamma", 300, "P03"})
                   Using s As New Screen
                       ' Open(1) opens Beta, TD000002. After Yes it is gone, leaving TD000001 and
                       ' TD000003, and the screen shows Gamma, the record that followed it.
                       s.Open(1)
                       Ui.OnMessage("Yes")
                       s.Press("tbtnDel")
                       Assert.Equal("Are you sure want to delete data ?", Ui.Messages(0))
                       Assert.Equal("TD000001,TD000003", Db.Scalar("SELECT string_agg(tender_id, ',' ORDER BY tender_id) FROM mst_tender"))
                       Assert.Equal("Gamma", s.Text("obj_Tender_name"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Record_ShowsWhoCreatedTheTender()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"})
                   Using s As New Screen
                       s.Open(0)
                       ' The record panel starts hidden, and each click on lbl_record toggles it.
                       ' For this seeded tender the creator shown is seed, whereas the Save test
                       ' expects admin for a tender saved from the screen.
                       Assert.False(s.Ctl(Of Panel)("pnl_record").Visible)
                       s.ClickLink("lbl_record")
                       Assert.True(s.Ctl(Of Panel)("pnl_record").Visible)
                       Assert.True(Ui.WaitFor(Function() s.Text("obj_Tender_createby") = "seed"))
                       s.ClickLink("lbl_record")
                       Assert.False(s.Ctl(Of Panel)("pnl_record").Visible)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Print_PrintsTheTenderToPdfOnOkAndNothingOnCancel()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha Print", 100, "P0101"})
                   ' Printed files are looked for in the PDF folder of the user's home. Only files
                   ' written from one second before the test started count as this test's output.
                   Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                   Dim before As Date = Now.AddSeconds(-1)
                   ' CUPS lpstat -W completed -o lists completed jobs one per line. The count of
                   ' newline-separated pieces taken now is compared with one taken at the end, so
                   ' a trailing empty piece cancels out.
                   Dim jobs As Integer = Output("lpstat", "-W completed -o").Split(ChrW(10)).Length
                   Using s As New Screen
                       s.Open(0)
                       ' Cancel comes first and OK second. With exactly one extra completed job
                       ' expected, Cancel must print nothing.
                       For Each answer As String In {"Cancel", "OK"}
                           ' Each press gets its own dialog handler, and the dialog must be titled
                           ' Print.
                           Ui.OnForm(Of Form)(Sub(dialog)
                                                  Assert.Equal("Print", dialog.Text)
                                                  Ui.Press(dialog, answer)
                                              End Sub)
                           s.Press("tbtnPrint")
                       Next
                   End Using
                   Dim printed() As IO.FileInfo = {}
                   ' Waits up to 100 × 100 ms, about 10 seconds, for a new PDF to appear and for
                   ' lpstat -o to report an empty queue.
                   For wait As Integer = 1 To 100
                       If IO.Directory.Exists(folder) Then printed = Array.FindAll(New IO.DirectoryInfo(folder).GetFiles("*.pdf"), Function(pdf) pdf.LastWriteTime >= before)
                       If printed.Length > 0 AndAlso Output("lpstat", "-o") = "" Then Exit For
                       Threading.Thread.Sleep(100)
                   Next
                   Assert.Equal(jobs + 1, Output("lpstat", "-W completed -o").Split(ChrW(10)).Length)
                   ' pdftotext given - as its output writes the text to standard output, and the
                   ' path is quoted so that spaces in it survive.
                   Dim text As String = Output("pdftotext", """" & printed(0).FullName & """ -")
                   Assert.Contains("Alpha Print", text)
                   Assert.Contains("P0101 Struktur Bangunan", text)
               End Sub)
    End Sub

    Private Shared Function Output(ByVal command As String, ByVal arguments As String) As String
        ' Runs the command without the shell and returns all of its standard output, read to the
        ' end of the stream.
        Return Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
    End Function

    <Fact> Public Sub Rekanan_ReturnsTheProjectRowsAsLinesOfTheChosenPartner()
        Ui.Run(Sub()
                   Using s As New Screen
                       Ui.OnForm(Of TD03WS.dlgRekanan)(Sub(dialog)
                                                           Assert.Equal(2, Ui.Find(Of DataGridView)(dialog, "dgvProject").RowCount)
                                                           Ui.Press(dialog, "...")
                                                           ' The partner box is expected to hold R002, the
                                                           ' partner picked in row 1 of the lookup grid handled
                                                           ' below.
                                                           Assert.Equal("R002", Ui.Find(Of TextBox)(dialog, "obj_Rekanan_id").Text)
                                                           Ui.Press(dialog, "OK")
                                                       End Sub)
                       Ui.OnForm(Of TD03WS.dlg)(Sub(dialog)
                                                    Ui.ClickCell(Ui.Find(Of DataGridView)(dialog, "dgvLookup"), "Rekanan_id", 1)
                                                    Ui.Press(dialog, "OK")
                                                End Sub)
                       ' OpenRekanan with P01 returns one line for each project row, both under
                       ' P01 and both for R002. The first line's amount is compared as a whole
                       ' number, 250000000.
                       Dim lines As DataTable = TD03Host.Host.OpenRekanan(s.Browser, s.Main, "P01")
                       Assert.Equal(2, lines.Rows.Count)
                       Assert.Equal("P010101 R002 250000000", lines.Rows(0)("project_id") & " " & lines.Rows(0)("rekanan_id") & " " & CLng(lines.Rows(0)("tenderdetil_idr")))
                       Assert.Equal("P0102 R002", lines.Rows(1)("project_id") & " " & lines.Rows(1)("rekanan_id"))
                   End Using
               End Sub)
    End Sub
End Class
