' Lets the user pick a project, load its budget hierarchy into the tree grid DgvMstProject, and
' return the chosen budget line with its actual budget to the caller. btn_Project_id_Click fills
' the project id box, and btnLoadBudget_Click then fills tbl_MstProject and walks it depth-first
' through recursive. Project_NodeLoad writes one grid row at the shared cursor `row`, and any
' project listed in the requirement string is highlighted and expanded into view. On OK,
' ActualBudget fills tbl_budget for the selected row, and dlgSelectBudget_Accept packs the values
' into a Collection in myRetObj. dlgSetDataRequirement must run before loading, because it
' supplies the requirement list and channel_id.
Imports System.Windows.Forms
Namespace DIALOG
Public Class dlgSelect_Budget
    Inherits dlgBase
    Private Const ConstEnableAccruedButton As Boolean = False
#Region "Member Variabel"

    Private mDSN As String
    Private myOwner As System.Windows.Forms.IWin32Window
    Private mproject_id As String
    Private mRequirement As String
    Private mRequirementcollection() As String
    Private objError As New ErrorProvider
    Private SOURCE As String
    ''' <summary>
    ''' Created once with the field, so its date defaults and schema stay for the dialog's life;
    ''' btnLoadBudget_Click clears its rows before each fill.
    ''' </summary>
    Private tbl_MstProject As DataTable = CreateTblMstProject()
    ''' <summary>
    ''' Filled per selection by ActualBudget; dlgSelectBudget_Accept reads only its first row's
    ''' actual_budget.
    ''' </summary>
    Private tbl_budget As New DataTable
    ''' <summary>
    ''' Shared insert cursor for the tree: each loaded node is written at this index and the caller
    ''' then advances it, so parent rows come directly before their children.
    ''' </summary>
    Private row As Integer
    ''' <summary>
    ''' Deepest tree level of any requirement-matched project seen so far in the current load; it
    ''' decides which levels get expanded.
    ''' </summary>
    Private lastlevelselected As Integer = 0
    ''' <summary>
    ''' Set by dlgSetDataRequirement and passed to both the project picker and the select procedure.
    ''' </summary>
    Private channel_id As String
#End Region

#Region "Progam Sub Routine"

    ''' <summary>
    ''' Builds the empty project schema with defaults; the id-like currency, region and unit columns
    ''' default to "0" while the other text columns default to an empty string.
    ''' </summary>
    Public Shared Function CreateTblMstProject() As DataTable
        CreateTblMstProject = New DataTable
        With CreateTblMstProject
            .Columns.Clear()
            .Columns.Add(New System.Data.DataColumn("project_id", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_date", GetType(System.DateTime)))
            .Columns.Add(New System.Data.DataColumn("project_name", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_descr", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_idr", GetType(System.Decimal)))
            .Columns.Add(New System.Data.DataColumn("project_foreign", GetType(System.Decimal)))
            .Columns.Add(New System.Data.DataColumn("project_foreignrate", GetType(System.Decimal)))
            .Columns.Add(New System.Data.DataColumn("project_createdate", GetType(System.DateTime)))
            .Columns.Add(New System.Data.DataColumn("project_createby", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_modifydate", GetType(System.DateTime)))
            .Columns.Add(New System.Data.DataColumn("project_modifyby", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_isclosed", GetType(System.Boolean)))
            .Columns.Add(New System.Data.DataColumn("project_isgroup", GetType(System.Boolean)))
            .Columns.Add(New System.Data.DataColumn("project_datestart", GetType(System.DateTime)))
            .Columns.Add(New System.Data.DataColumn("project_duration", GetType(System.Int64)))
            .Columns.Add(New System.Data.DataColumn("project_path", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_parent", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_requirement", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("project_type", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("currency_id", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("region_id", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("strukturunit_id", GetType(System.String)))
            .Columns.Add(New System.Data.DataColumn("channel_id", GetType(System.String)))
            .Columns("project_id").DefaultValue = ""
            ' Now is read once here, so every date default is the moment the table was built, not
            ' the moment a row is added.
            .Columns("project_date").DefaultValue = Now
            .Columns("project_name").DefaultValue = ""
            .Columns("project_descr").DefaultValue = ""
            .Columns("project_idr").DefaultValue = 0
            .Columns("project_foreign").DefaultValue = 0
            .Columns("project_foreignrate").DefaultValue = 0
            .Columns("project_createdate").DefaultValue = Now
            .Columns("project_createby").DefaultValue = ""
            .Columns("project_modifydate").DefaultValue = Now
            .Columns("project_modifyby").DefaultValue = ""
            .Columns("project_isclosed").DefaultValue = 0
            .Columns("project_isgroup").DefaultValue = 0
            .Columns("project_datestart").DefaultValue = Now
            .Columns("project_duration").DefaultValue = 0
            .Columns("project_path").DefaultValue = ""
            .Columns("project_parent").DefaultValue = ""
            .Columns("project_requirement").DefaultValue = ""
            .Columns("project_type").DefaultValue = ""
            .Columns("currency_id").DefaultValue = "0"
            .Columns("region_id").DefaultValue = "0"
            .Columns("strukturunit_id").DefaultValue = "0"
            .Columns("channel_id").DefaultValue = ""

        End With
    End Function
    Public Sub New(ByVal dsn As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mDSN = dsn
    End Sub
    ''' <summary>
    ''' Stores a semicolon-separated list of project ids to highlight (split in btnLoadBudget_Click)
    ''' and the channel used for picking and filling; call it before either button is used.
    ''' </summary>
    Public Function dlgSetDataRequirement(ByVal requirement_id As String, ByVal mchannel As String) As Boolean
        mRequirement = requirement_id
        channel_id = mchannel
    End Function
    ''' <summary>
    ''' Packs the selected grid row into a keyed Collection and closes the dialog; it relies on
    ''' ActualBudget having filled tbl_budget for the same row.
    ''' </summary>
    Private Function dlgSelectBudget_Accept() As Boolean

        Dim mReturnValue As New Collection
        Dim _idr, _actual As Decimal
        Dim mproject_id, mproject_name, mstrukturunit_id As String
        mproject_id = ""
        mproject_name = ""
        mstrukturunit_id = ""
        ' The column indices follow the layout written by Project_NodeLoad: 0 id, 2 name, 22
        ' strukturunit_id, 4 IDR amount.
        mproject_id = DgvMstProject(DgvMstProject.Row, 0)
        mproject_name = DgvMstProject(DgvMstProject.Row, 2)
        mstrukturunit_id = DgvMstProject(DgvMstProject.Row, 22)
        _idr = DgvMstProject(DgvMstProject.Row, 4)
        ' tbl_budget must hold at least one row here, or Rows(0) throws.
        _actual = tbl_budget.Rows(0).Item("actual_budget")
        mReturnValue.Add(mproject_id, "project_id")
        mReturnValue.Add(mproject_name, "project_name")
        mReturnValue.Add(mstrukturunit_id, "strukturunit_id")
        mReturnValue.Add(_idr, "idr")
        mReturnValue.Add(_actual, "actual")
        ' The caller reads the result by the keys "project_id", "project_name", "strukturunit_id",
        ' "idr" and "actual".
        myRetObj = mReturnValue
        Me.Close()
    End Function
    ''' <summary>
    ''' Fills tbl_budget from the select-for-actual-budget procedure, keyed by the id in column 0 of
    ''' the selected grid row.
    ''' </summary>
    Private Function ActualBudget() As Boolean
        Dim project_id As String = ""
        project_id = DgvMstProject(DgvMstProject.Row, 0)
        Try
            ' A failed fill is shown and gives False, so the accept step does not go on with
            ' whatever tbl_budget holds.
            frmUI.DataFill(tbl_budget, "bgt03_MstProject_SelectForActualBudget", project_id)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub dlgRequirement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' Inserts a tree node at the cursor `row` with the given outline level and copies the data row
    ''' into the 26 columns laid out by format_DgvTree; it does not move the cursor.
    ''' </summary>
    Private Function Project_NodeLoad(ByVal drow As DataRow, ByVal level As Integer) As Boolean

        DgvMstProject.Rows.InsertNode(row, level)

        DgvMstProject(row, 0) = drow("project_id")
        DgvMstProject(row, 1) = drow("project_date")
        DgvMstProject(row, 2) = drow("project_name")
        DgvMstProject(row, 3) = drow("project_descr")

        DgvMstProject(row, 4) = drow("project_idr")
        DgvMstProject(row, 5) = drow("project_foreign")
        DgvMstProject(row, 6) = drow("project_foreignrate")
        DgvMstProject(row, 7) = drow("project_createdate")
        DgvMstProject(row, 8) = drow("project_createby")
        DgvMstProject(row, 9) = drow("project_modifydate")
        DgvMstProject(row, 10) = drow("project_modifyby")
        DgvMstProject(row, 11) = drow("project_isclosed")
        DgvMstProject(row, 12) = drow("project_isgroup")
        DgvMstProject(row, 13) = drow("project_datestart")
        DgvMstProject(row, 14) = drow("project_duration")
        ' The DataRow must carry project_datefinish, which the schema from CreateTblMstProject
        ' lacks, so that column has to come from the filled result or this line throws.
        DgvMstProject(row, 15) = drow("project_datefinish")
        DgvMstProject(row, 16) = drow("project_path")
        DgvMstProject(row, 17) = drow("project_parent")
        ' Requirement flag starts at 0; the loaders set it to 1 right after insertion when the id
        ' is in the requirement list.
        DgvMstProject(row, 18) = 0
        DgvMstProject(row, 19) = drow("project_type")
        DgvMstProject(row, 20) = drow("currency_id")
        DgvMstProject(row, 21) = drow("region_id")
        DgvMstProject(row, 22) = drow("strukturunit_id")
        DgvMstProject(row, 23) = drow("channel_id")
        ' The level is stored in the row so the matching code can read it back when tracking
        ' lastlevelselected.
        DgvMstProject(row, 24) = level
        DgvMstProject(row, 25) = ""

    End Function
    ''' <summary>
    ''' Loads every child of `parent` one level below `level`, each followed at once by its own
    ''' subtree. For example, a root at row 1 gets its first child at row 2, that child's child at
    ''' row 3 and the root's second child at row 4.
    ''' </summary>
    Private Function recursive(ByVal parent As String, ByVal tbl As DataTable, ByVal level As Integer) As Boolean
        Dim l_value As Integer = 0

        ' Children are found by a RowFilter on project_parent, which replaces any filter the same
        ' table's DefaultView had.
        tbl.DefaultView.RowFilter = "project_parent='" & parent & "' "
        Dim dview As DataView = tbl.DefaultView
        For i As Integer = 0 To dview.Count - 1
            l_value = level + 1
            Dim drow As DataRow = dview(i).Row
            Project_NodeLoad(drow, l_value)
            ' Looks for the node's id in the requirement list; the first match marks and colours
            ' the row, and the loop stops at that match.
            For j As Integer = 0 To mRequirementcollection.Length - 1
                If dview(i)("project_id") = mRequirementcollection(j) Then
                    DgvMstProject(row, 18) = 1
                    DgvMstProject.Rows(row).StyleNew.BackColor = Color.Bisque
                    ' Only a match deeper than any earlier one raises lastlevelselected; with
                    ' matches at levels 1 and then 3 it ends at 3.
                    If lastlevelselected < CInt(DgvMstProject(row, 24)) Then
                        lastlevelselected = DgvMstProject(row, 24)
                    Else
                        Exit For
                    End If
                    Exit For
                End If
            Next

            row = row + 1
            ' The child call gets tbl.Copy, so its RowFilter is set on a separate table and the
            ' dview this loop is iterating keeps its filter.
            recursive(dview(i)("project_id"), tbl.Copy, l_value)
            ' Expands the tree to this level only while no deeper match has been recorded. After a
            ' match at level 2, the returns at levels 2 and deeper still call Show, and level 1 no
            ' longer does.
            If lastlevelselected <= l_value Then
                DgvMstProject.Tree.Show(l_value)
            End If
        Next
        Return True
    End Function

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
   

#End Region

#Region "Event Handler"


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Row 0 is the caption row and -1 is no selection, so a budget line must be selected before accepting.
        If DgvMstProject.Row > 0 Then
            ' ActualBudget goes first because the accept step reads tbl_budget, and a failed fill
            ' stops the accept.
            If ActualBudget() Then dlgSelectBudget_Accept()

        Else
            MessageBox.Show("Budget yang harus dipilih satu saja!!", "Selected Budget", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Sets or clears a DataGridView cell's error text by column name; a non-empty message is also
    ''' shown and gives True, and an empty one clears the error and gives False.
    ''' </summary>
    Private Function dlgTrn_RowError(ByRef dgv As DataGridView, ByVal row_number As Integer, ByVal column_name As String, ByVal error_message As String) As Boolean
        Dim cell As DataGridViewCell = dgv.Rows(row_number).Cells(column_name)
        cell.ErrorText = error_message
        If error_message <> "" Then
            MessageBox.Show(error_message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        End If

        Return False

    End Function

    Private Sub DgvTrnOrder_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

    End Sub

    Private Sub DgvTrnuom_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
    Private Sub DgvTrnOrderdetil_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

    End Sub
    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets DgvMstProject to the 26-column layout that Project_NodeLoad fills, with the outline
    ''' drawn in column 0.
    ''' </summary>
    Private Sub format_DgvTree()
        With DgvMstProject
            .Tree.Column = 0
            ' Rows.Count = 1 drops every data row and keeps only the caption row, which is why
            ' loading starts at row 1.
            .Rows.Count = 1
            .Cols.Count = 26
            .Rows(0).Height = 30

            .Cols(0).Caption = "ID"
            .Cols(1).Caption = "project_date"

            .Cols(2).Caption = "Name"

            .Cols(3).Caption = "project_descr"
            .Cols(4).Caption = "IDR"
            .Cols(5).Caption = "project_foreign"
            .Cols(6).Caption = "project_foreignrate"
            .Cols(7).Caption = "project_createdate"
            .Cols(8).Caption = "project_createby"
            .Cols(9).Caption = "project_modifydate"
            .Cols(10).Caption = "project_modifyby"
            .Cols(11).Caption = "project_isclosed"
            .Cols(12).Caption = "project_isgroup"
            .Cols(13).Caption = "Start"
            .Cols(14).Caption = "Duration"
            .Cols(15).Caption = "Finish"
            .Cols(16).Caption = "project_path"
            .Cols(17).Caption = "project_parent"
            .Cols(18).Caption = "Requirement"
            .Cols(19).Caption = "project_type"
            .Cols(20).Caption = "currency_id"
            .Cols(21).Caption = "region_id"
            .Cols(22).Caption = "strukturunit_id"
            .Cols(23).Caption = "channel_id"
            .Cols(24).Caption = "level"
            .Cols(25).Caption = "flag"

            .Cols(13).DataType = GetType(Date)
            .Cols(15).DataType = GetType(Date)
            .Cols(4).DataType = GetType(Decimal)
            ' Requirement is typed Boolean, so the 0 and 1 written by the loaders sit in a Boolean
            ' column.
            .Cols(18).DataType = GetType(Boolean)
            .Cols(0).Width = 120
            .Cols(2).Width = 400
            .Cols(13).Width = 70
            ' A width of 0 hides a column. Only ID, Name, IDR, Start, Duration, Finish and
            ' Requirement stay visible, while the hidden columns still hold the values read on
            ' accept.
            .Cols(1).Width = 0
            .Cols(3).Width = 0
            .Cols(4).Width = 100
            .Cols(5).Width = 0
            .Cols(6).Width = 0
            .Cols(7).Width = 0
            .Cols(8).Width = 0
            .Cols(9).Width = 0
            .Cols(10).Width = 0
            .Cols(11).Width = 0
            .Cols(12).Width = 0
            .Cols(16).Width = 0
            .Cols(17).Width = 0
            .Cols(19).Width = 0
            .Cols(20).Width = 0
            .Cols(21).Width = 0
            .Cols(22).Width = 0
            .Cols(23).Width = 0
            .Cols(24).Width = 0
            .Cols(25).Width = 0


            .Cols(4).Format = "#,##0.00"

            .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines Or C1.Win.C1FlexGrid.TreeStyleFlags.Symbols Or C1.Win.C1FlexGrid.TreeStyleFlags.ButtonBar Or C1.Win.C1FlexGrid.TreeStyleFlags.Leaf
            .Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
            .Tree.LineColor = Color.DarkGray
            .BackColor = Color.White
        End With
    End Sub
    ''' <summary>
    ''' Colours the edited row Bisque when the edited cell equals True and White otherwise, which
    ''' matches the highlight the loaders give requirement rows.
    ''' </summary>
    Private Sub DgvMstProject_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        If DgvMstProject(e.Row, e.Col) = True Then
            DgvMstProject.Rows(e.Row).StyleNew.BackColor = Color.Bisque
        Else
            DgvMstProject.Rows(e.Row).StyleNew.BackColor = Color.White
        End If
    End Sub
    Private Sub DgvMstProject_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)

    End Sub

    ''' <summary>
    ''' Opens the project picker for the current channel; a non-Nothing result must be a Collection
    ''' keyed "project_id" and "project_name", which fill the two text boxes used by
    ''' btnLoadBudget_Click.
    ''' </summary>
    Private Sub btn_Project_id_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Project_id.Click
        Dim mColl As Collection
        Dim dlg_mst_project As New dlgSelect_Project
        Dim m_project_id, m_project_name As String
        m_project_id = ""
        m_project_name = ""
        dlg_mst_project.StartPosition = FormStartPosition.CenterScreen
        dlg_mst_project.ShowInTaskbar = False


        Dim obj As Object = dlg_mst_project.OpenDialog(Me, frmUI, channel_id)
        If Not obj Is Nothing Then
            mColl = CType(obj, Collection)
            m_project_id = mColl("project_id")
            m_project_name = mColl("project_name")
            obj_Project_id.Text = m_project_id
            obj_Project_name.Text = m_project_name
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the project in obj_Project_id. It fetches that project and every
    ''' project whose path starts with its id, loads each row whose id equals it as a level-0 root,
    ''' and then loads its subtree.
    ''' </summary>
    Private Sub btnLoadBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadBudget.Click
        Dim Project_path As String = ""
        Dim drow As DataRow
        Dim dview As DataView
        format_DgvTree()
        tbl_MstProject.Clear()
        ' For example, id P01 gives the text project_path like 'P01%', which is passed to the
        ' select procedure with channel_id.
        Project_path = String.Format("project_path like '{0}%'", obj_Project_id.Text)
        Try
            ' Splitting "A;B" gives two ids; an empty list item gives an empty string, which no
            ' project id is expected to equal.
            mRequirementcollection = Split(mRequirement, ";")
            frmUI.DataFill(tbl_MstProject, "bgt03_MstProject_Select", Project_path, channel_id)


            ' Roots are the fetched rows whose id equals the chosen project id exactly.
            tbl_MstProject.DefaultView.RowFilter = String.Format("project_id = '{0}'", obj_Project_id.Text)
            dview = tbl_MstProject.DefaultView
            ' Both counters are reset for each load: the cursor goes to the first row below the
            ' caption, and no match depth has been recorded yet.
            row = 1
            lastlevelselected = 0
            For i As Integer = 0 To dview.Count - 1

                drow = dview(i).Row
                Project_NodeLoad(drow, 0)
                For j As Integer = 0 To mRequirementcollection.Length - 1
                    If dview(i)("project_id") = mRequirementcollection(j) Then
                        DgvMstProject(row, 18) = 1
                        DgvMstProject.Rows(row).StyleNew.BackColor = Color.Bisque
                        If lastlevelselected < CInt(DgvMstProject(row, 24)) Then

                            lastlevelselected = DgvMstProject(row, 24)

                        Else
                            Exit For
                        End If
                        Exit For
                    ElseIf lastlevelselected <= 0 Then
                        DgvMstProject.Tree.Show(0)
                    End If
                Next
                row = row + 1

                ' Children of the root start at level 1, because recursive adds one to the level
                ' it is given.
                recursive(dview(i)("project_id"), tbl_MstProject, 0)
            Next
        Catch ex As Exception
            ' Any failure in the fill or the tree build is shown here, and the grid keeps the rows
            ' inserted before the error.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
End Namespace
