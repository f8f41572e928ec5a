Imports Xunit
Imports TD03WS.DIALOG

''' <summary>The rules, branches and error paths the jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Each case starts from an empty tender table. The first two cases pick row 2 of the budget
    ''' tree and differ only in IDR. 150000000 is saved and 150000000.01 is refused, so the limit is
    ''' inclusive. With budgetRow -1 no budget is chosen, and the save fails on an empty string
    ''' converted to Decimal. That conversion error becomes the message and nothing is stored.
    ''' </summary>
    <Theory>
    <InlineData(2, "150000000.01", "Cannot Save Tender, Budget Overlimit!", 0)>
    <InlineData(2, "150000000", "Data Saved", 1)>
    <InlineData(-1, "1", "Conversion from string """" to type 'Decimal' is not valid.", 0)>
    Public Sub Save_RefusesAnIdrOverTheActualBudgetOrWithoutABudget(ByVal budgetRow As Integer, ByVal idr As String, ByVal message As String, ByVal saved As Integer)
        ' Ui.Run runs the body on the UI thread. It fails the test if any queued answer is left
        ' unused or an unqueued form shows up.
        Ui.Run(Sub()
                   ' With no arguments this only empties mst_tender and restarts its sequence, so
                   ' the row count starts at 0.
                   Db.Tenders()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       ' A negative row skips the budget dialog entirely, leaving the budget
                       ' fields empty.
                       If budgetRow >= 0 Then s.ChooseBudget(budgetRow)
                       s.Type("obj_Tender_idr", idr)
                       ' The answer must be queued before the press. The message box opens modally
                       ' inside Press, and the timer answers it from the queue while Press is
                       ' still running.
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       Assert.Equal(message, Ui.Messages(0))
                       ' count(*) comes back as a PostgreSQL bigint, which Npgsql gives as Long,
                       ' so the expected Integer is widened to compare equal.
                       Assert.Equal(CLng(saved), Db.Scalar("SELECT count(*) FROM mst_tender"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Save_ReportsAnErrorOfTheService()
        Ui.Run(Sub()
                   Db.Tenders()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       s.ChooseBudget(2)
                       ' A 60-character name is expected to make the save fail in the service.
                       ' Only the message prefix up to the line break is checked, not the error
                       ' detail after it.
                       s.Type("obj_Tender_name", New String("x"c, 60))
                       Ui.OnMessage("OK")
                       s.Press("tbtnSave")
                       Assert.StartsWith("Data Cannot Be Saved" & vbCrLf, Ui.Messages(0))
                       Assert.Equal(0L, Db.Scalar("SELECT count(*) FROM mst_tender"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub ClosedTender_LocksSaveAndDelete()
        Ui.Run(Sub()
                   Db.Tenders({"Open", 100, "P0101"}, {"Closed", 200, "P0102"})
                   ' Db.Tenders gives no way to set the closed flag, so the second tender is
                   ' closed with a direct UPDATE after seeding.
                   Db.Scalar("UPDATE mst_tender SET tender_isclosed = true WHERE tender_name = 'Closed'")
                   Using s As New Screen
                       ' Open loads the list when it is empty, then double-clicks row 0.
                       s.Open(0)
                       Assert.True(s.Tool("tbtnSave").Enabled)
                       ' Next moves to the closed tender. Save and Delete must then be disabled,
                       ' after being enabled on the open one.
                       s.Press("tbtnNext")
                       Assert.True(s.Ctl(Of CheckBox)("obj_Tender_isclosed").Checked)
                       Assert.False(s.Tool("tbtnSave").Enabled)
                       Assert.False(s.Tool("tbtnDel").Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Next_AnsweredYes_SavesTheChange()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"})
                   Using s As New Screen
                       s.Open(0)
                       s.Type("obj_Tender_name", "Alpha changed")
                       ' Two answers are queued in the order the boxes appear. Yes answers the
                       ' question about the unsaved change, and OK answers the confirmation of the
                       ' save it triggers. That is why Messages(1) holds the confirmation.
                       Ui.OnMessage("Yes")
                       Ui.OnMessage("OK")
                       s.Press("tbtnNext")
                       Assert.Equal("Data Saved", Ui.Messages(1))
                       ' TD000001 is the first id after the sequence restart, so this is the
                       ' edited tender.
                       Assert.Equal("Alpha changed", Db.Scalar("SELECT tender_name FROM mst_tender WHERE tender_id = 'TD000001'"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Next_AnsweredCancel_StaysOnTheChangedTender()
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"})
                   Using s As New Screen
                       s.Open(0)
                       s.Type("obj_Tender_name", "Alpha changed")
                       ' Cancel must neither save nor move. The screen keeps the edited text and
                       ' the TD000001 id, and the database keeps the old name.
                       Ui.OnMessage("Cancel")
                       s.Press("tbtnNext")
                       Assert.Equal("Alpha changed", s.Text("obj_Tender_name"))
                       Assert.Equal("TD000001", s.Text("obj_Tender_id"))
                       Assert.Equal("Alpha", Db.Scalar("SELECT tender_name FROM mst_tender WHERE tender_id = 'TD000001'"))
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Three tenders are seeded. Deleting row 0 leaves TD000002 and TD000003, and deleting row 2
    ''' leaves TD000001 and TD000002. In both cases the neighbour opened is Beta and the list
    ''' shrinks to two rows.
    ''' </summary>
    <Theory>
    <InlineData(0, "TD000002,TD000003")>
    <InlineData(2, "TD000001,TD000002")>
    Public Sub Delete_AtAnEndOpensTheNeighbour(ByVal row As Integer, ByVal remaining As String)
        Ui.Run(Sub()
                   Db.Tenders({"Alpha", 100, "P0101"}, {"Beta", 200, "P0102"}, {"Gamma", 300, "P03"})
                   Using s As New Screen
                       s.Open(row)
                       ' Yes answers the delete confirmation.
                       Ui.OnMessage("Yes")
                       s.Press("tbtnDel")
                       ' string_agg ordered by id turns the remaining ids into one comma-separated
                       ' text to compare.
                       Assert.Equal(remaining, Db.Scalar("SELECT string_agg(tender_id, ',' ORDER BY tender_id) FROM mst_tender"))
                       Assert.Equal("Beta", s.Text("obj_Tender_name"))
                       Assert.Equal(2, s.List.RowCount)
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub CancelledLookup_KeepsTheCurrency()
        Ui.Run(Sub()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       ' Row 1 of the lookup sets the currency, asserted below as USD. The second
                       ' lookup is cancelled and must leave both the id and the editable Foreign
                       ' field as they were.
                       s.ChooseCurrency(1)
                       s.ChooseCurrency(-1)
                       Assert.Equal("USD", s.Text("obj_Currency_id"))
                       Assert.False(s.Ctl(Of TextBox)("obj_Tender_Foreign").ReadOnly)
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' OK on the budget dialog must leave it open in two cases. The first is when no tree row is
    ''' chosen. The second is when a row is chosen but the actual-budget function cannot be called,
    ''' reported with PostgreSQL's 42883 undefined-function code.
    ''' </summary>
    <Theory>
    <InlineData(-1, "Budget yang harus dipilih satu saja!!")>
    <InlineData(2, "42883: function bgt03_mstproject_selectforactualbudget")>
    Public Sub BudgetOk_WithoutASelectedRowOrItsActualBudget_StaysOpen(ByVal treeRow As Integer, ByVal message As String)
        Ui.Run(Sub()
                   Using s As New Screen
                       s.Press("tbtnNew")
                       ' Steps are queued in nesting order. The budget dialog's "..." opens the
                       ' project dialog, answered by the second step, and its Ok raises the
                       ' message box answered by the third.
                       Ui.OnForm(Of dlgSelect_Budget)(Sub(dialog)
                                                          Ui.Press(dialog, "...")
                                                          Ui.Press(dialog, "Load Budget")
                                                          If treeRow < 0 Then
                                                              Ui.Press(dialog, "Ok")
                                                          Else
                                                              ' The named control holds its grid as its first
                                                              ' child. A row is chosen by moving the current cell
                                                              ' there.
                                                              Dim tree As DataGridView = Ui.Find(Of Control)(dialog, "DgvMstProject").Controls(0)
                                                              tree.CurrentCell = tree(0, treeRow)
                                                              ' Renaming the function makes the dialog's call
                                                              ' fail. The Finally block renames it back, so later
                                                              ' tests find it even when Press throws.
                                                              Db.Scalar("ALTER FUNCTION bgt03_mstproject_selectforactualbudget(text) RENAME TO actualbudget_offline")
                                                              Try
                                                                  Ui.Press(dialog, "Ok")
                                                              Finally
                                                                  Db.Scalar("ALTER FUNCTION actualbudget_offline(text) RENAME TO bgt03_mstproject_selectforactualbudget")
                                                              End Try
                                                          End If
                                                          ' A still-visible dialog shows that Ok did not close
                                                          ' it. Cancel then closes it, and no project is
                                                          ' taken.
                                                          Assert.True(dialog.Visible)
                                                          Ui.Press(dialog, "Cancel")
                                                      End Sub)
                       Ui.OnForm(Of dlgSelect_Project)(Sub(dialog)
                                                           Ui.Press(dialog, "Load Project")
                                                           Ui.ClickCell(Ui.Find(Of DataGridView)(dialog, "DgvProject"), "check", 0)
                                                           Ui.Press(dialog, "OK")
                                                       End Sub)
                       Ui.OnMessage("OK")
                       s.Click("btnBudget")
                       Assert.StartsWith(message, Ui.Messages(0))
                       Assert.Equal("", s.Text("obj_Project_id"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Budget_ChosenForTheNextTender_KeepsItsStrukturunit()
        Ui.Run(Sub()
                   Db.Tenders()
                   Using s As New Screen
                       ' Two tenders are created in a row, each picking budget row 2. The second
                       ' New must not clear the struktur unit the budget brings. Both saved rows
                       ' carry SU03 rather than the SU01 the seeds use.
                       For Each name As String In {"First", "Second"}
                           s.Press("tbtnNew")
                           s.ChooseBudget(2)
                           ' Checked before typing each time, so a loss on the second pass is
                           ' caught on the screen as well as in the table.
                           Assert.Equal("SU03", s.Text("obj_strukturunit_id"))
                           s.Type("obj_Tender_name", name)
                           Ui.OnMessage("OK")
                           s.Press("tbtnSave")
                       Next
                       Assert.Equal("First SU03,Second SU03", Db.Scalar("SELECT string_agg(tender_name || ' ' || strukturunit_id, ',' ORDER BY tender_id) FROM mst_tender"))
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Budget_TintsTheTendersOwnProject()
        Ui.Run(Sub()
                   ' The single tender belongs to project P0102, so the budget tree should tint
                   ' that project's row.
                   Db.Tenders({"Alpha", 100, "P0102"})
                   Using s As New Screen
                       s.Open(0)
                       Ui.OnForm(Of dlgSelect_Budget)(Sub(dialog)
                                                          Ui.Press(dialog, "...")
                                                          Ui.Press(dialog, "Load Budget")
                                                          ' Here the same named control is read as the flex
                                                          ' grid itself. Its indexer takes row, then column.
                                                          Dim tree As C1.Win.C1FlexGrid.C1FlexGrid = Ui.Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(dialog, "DgvMstProject")
                                                          ' Row 4 holds P0102, flagged True in column 18 and
                                                          ' tinted Bisque. Row 2 is flagged False, so only the
                                                          ' tender's own project is marked.
                                                          Assert.Equal("P0102", tree(4, 0))
                                                          Assert.Equal(True, tree(4, 18))
                                                          Assert.Equal(Color.Bisque, tree.Rows(4).StyleNew.BackColor)
                                                          Assert.Equal(False, tree(2, 18))
                                                          Ui.Press(dialog, "Cancel")
                                                      End Sub)
                       Ui.OnForm(Of dlgSelect_Project)(Sub(dialog)
                                                           Ui.Press(dialog, "Load Project")
                                                           Ui.ClickCell(Ui.Find(Of DataGridView)(dialog, "DgvProject"), "check", 0)
                                                           Ui.Press(dialog, "OK")
                                                       End Sub)
                       ' No message is queued. An unexpected box would make Ui.Run fail.
                       s.Click("btnBudget")
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub QueryBuilder_DoublesAQuoteInTheValue()
        Ui.Run(Sub()
                   Db.Tenders({"O'Brien", 100, "P0101"}, {"Other", 200, "P0102"})
                   Using s As New Screen
                       s.Press("tbtnQuery")
                       ' Turning on advanced search makes the adv-query link usable. The builder
                       ' dialog it opens is answered by the step queued next.
                       s.Ctl(Of CheckBox)("chkAdvSearch").Checked = True
                       Ui.OnForm(Of TD03WS.dlgQueryBuilder)(Sub(dialog)
                                                                Ui.Find(Of ComboBox)(dialog, "cboColumn").SelectedItem = "tender_name"
                                                                Ui.Find(Of TextBox)(dialog, "txtValue").Text = "O'Brien"
                                                                Ui.Press(dialog, "Add")
                                                                Ui.Press(dialog, "OK")
                                                            End Sub)
                       s.ClickLink("lbl_adv_query")
                       ' The builder doubles the single quote inside the value, so the condition
                       ' stays valid SQL.
                       Assert.Equal("tender_name = 'O''Brien'", s.Text("txtAdvSearch"))
                       s.Press("tbtnLoad")
                       ' Loading with that condition must return only the O'Brien row, not the
                       ' other seeded tender.
                       Assert.Equal("O'Brien", s.ListNames())
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub Rekanan_OkOnAnEmptyListStaysAndCancelReturnsNothing()
        Ui.Run(Sub()
                   Using s As New Screen
                       ' On an empty list OK must not close the dialog. Only Cancel does, and the
                       ' host call then returns Nothing.
                       Ui.OnForm(Of TD03WS.dlgRekanan)(Sub(dialog)
                                                           Assert.Equal(0, Ui.Find(Of DataGridView)(dialog, "dgvProject").RowCount)
                                                           Ui.Press(dialog, "OK")
                                                           Assert.True(dialog.Visible)
                                                           Ui.Press(dialog, "Cancel")
                                                       End Sub)
                       ' Called directly through the host with a project code, after the answer
                       ' for its dialog is queued.
                       Assert.Null(TD03Host.Host.OpenRekanan(s.Browser, s.Main, "P99"))
                   End Using
               End Sub)
    End Sub
End Class
