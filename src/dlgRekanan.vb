' Shows a read-only grid of project rows for one project id and lets the user pick a rekanan
' through a lookup dialog. On OK it turns every grid row into a tender-detail row and hands the
' table back through myRetObj under the key "ITEM_NEW". Project_id must be set with
' dlgSet_projectid before the form loads, because the Load handler reads it for the stored
' procedure. The Load handler defines the grid columns first and then fills tbl_MstProject and
' binds it. btnRekanan_Click puts the chosen rekanan into the text boxes, and dlgProject_Accept
' later copies obj_Rekanan_id.Text into each new tender-detail row.
Partial Public Class dlgRekanan
    Inherits TD03WS.dlgBase

    'constant
    Private Const mUiName As String = "dlgRekanan"

    'variabel declaration
    Dim _CHANNEL As String
    Dim Username As String
    ''' <summary>
    ''' Set by dlgSet_projectid and read by dlgProject_ViewRow as the only stored procedure
    ''' parameter, so it has to be set before the Load event fires.
    ''' </summary>
    Dim Project_id As String

    'Table
    Dim tbl_MstProject As DataTable = CreateTblMstProject()
    ''' <summary>
    ''' Rows built by dlgProject_Accept are appended here, and this same table instance is returned
    ''' to the caller in the result collection.
    ''' </summary>
    Dim tbl_MstTenderdetil As DataTable = CreateTblMstTenderdetil()

    ''' <summary>
    ''' Builds an empty table with 29 typed columns for the project data, each given a default so
    ''' that a row made with NewRow starts with "", 0 or a date rather than DBNull.
    ''' </summary>
    Shared Function CreateTblMstProject() As DataTable
        Dim result As New DataTable

        With result
            .Columns.Clear()

            ' Declaration DataColumn
            Dim myDataColumn As DataColumn

            '+++project

            ' Create Column1: project_id
            myDataColumn = New DataColumn("project_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column2: project_idext
            myDataColumn = New DataColumn("project_idext", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column3: project_name
            myDataColumn = New DataColumn("project_name", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column4: project_date
            myDataColumn = New DataColumn("project_date", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column5: project_datestart
            myDataColumn = New DataColumn("project_datestart", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column6: project_duration
            myDataColumn = New DataColumn("project_duration", Type.GetType("System.Int64"))
            .Columns.Add(myDataColumn)
            ' Create Column7: project_descr
            myDataColumn = New DataColumn("project_descr", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column8: project_idr
            myDataColumn = New DataColumn("project_idr", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column9: project_foreign
            myDataColumn = New DataColumn("project_foreign", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column10: project_foreignrate
            myDataColumn = New DataColumn("project_foreignrate", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column11: project_createdate
            myDataColumn = New DataColumn("project_createdate", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column12: project_createby
            myDataColumn = New DataColumn("project_createby", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column13: project_modifydate
            myDataColumn = New DataColumn("project_modifydate", Type.GetType("System.DateTime"))
            .Columns.Add(myDataColumn)
            ' Create Column14: project_modifyby
            myDataColumn = New DataColumn("project_modifyby", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column15: project_isclosed
            myDataColumn = New DataColumn("project_isclosed", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column16: project_isgroup
            myDataColumn = New DataColumn("project_isgroup", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column17: project_path
            myDataColumn = New DataColumn("project_path", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column18: project_parent
            myDataColumn = New DataColumn("project_parent", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column19: project_requirement
            myDataColumn = New DataColumn("project_requirement", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column20: project_type
            myDataColumn = New DataColumn("project_type", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column21: project_interval
            myDataColumn = New DataColumn("project_interval", Type.GetType("System.Int64"))
            .Columns.Add(myDataColumn)
            ' Create Column22: project_qty
            myDataColumn = New DataColumn("project_qty", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column23: project_unitprice
            myDataColumn = New DataColumn("project_unitprice", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column24: project_unitid
            myDataColumn = New DataColumn("project_unitid", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column25: project_isapproved
            myDataColumn = New DataColumn("project_isapproved", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column26: currency_id
            myDataColumn = New DataColumn("currency_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column27: region_id
            myDataColumn = New DataColumn("region_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column28: strukturunit_id
            myDataColumn = New DataColumn("strukturunit_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column29: channel_id
            myDataColumn = New DataColumn("channel_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)

            'Table Default Value

            '+++project

            .Columns("project_id").DefaultValue = ""
            .Columns("project_idext").DefaultValue = ""
            .Columns("project_name").DefaultValue = ""
            ' Now is evaluated once when this function runs, so every row that takes the default
            ' gets the time the table was created, not the time the row was added.
            .Columns("project_date").DefaultValue = Now
            .Columns("project_datestart").DefaultValue = Now
            .Columns("project_duration").DefaultValue = 0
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
            .Columns("project_path").DefaultValue = ""
            .Columns("project_parent").DefaultValue = ""
            .Columns("project_requirement").DefaultValue = ""
            .Columns("project_type").DefaultValue = ""
            .Columns("project_interval").DefaultValue = 0
            .Columns("project_qty").DefaultValue = 0
            .Columns("project_unitprice").DefaultValue = 0
            .Columns("project_unitid").DefaultValue = ""
            .Columns("project_isapproved").DefaultValue = 0
            .Columns("currency_id").DefaultValue = ""
            .Columns("region_id").DefaultValue = ""
            .Columns("strukturunit_id").DefaultValue = ""
            .Columns("channel_id").DefaultValue = ""
        End With
        Return result
    End Function

    ''' <summary>
    ''' Builds the empty 10-column schema for the tender-detail rows that the dialog returns.
    ''' tender_id, tenderdetil_line and tenderdetil_iswinner are never written by dlgProject_Accept,
    ''' so they keep the defaults set below.
    ''' </summary>
    Shared Function CreateTblMstTenderdetil() As DataTable
        Dim result As New DataTable

        With result
            .Columns.Clear()

            ' Declaration DataColumn
            Dim myDataColumn As DataColumn

            ' Create Column1: tender_id
            myDataColumn = New DataColumn("tender_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column2: tenderdetil_line
            myDataColumn = New DataColumn("tenderdetil_line", Type.GetType("System.Int64"))
            .Columns.Add(myDataColumn)
            ' Create Column3: project_id
            myDataColumn = New DataColumn("project_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column4: tenderdetil_qty
            myDataColumn = New DataColumn("tenderdetil_qty", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column5: tenderdetil_idr
            myDataColumn = New DataColumn("tenderdetil_idr", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column6: tenderdetil_foreign
            myDataColumn = New DataColumn("tenderdetil_foreign", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column7: tenderdetil_foreignrate
            myDataColumn = New DataColumn("tenderdetil_foreignrate", Type.GetType("System.Decimal"))
            .Columns.Add(myDataColumn)
            ' Create Column8: tenderdetil_iswinner
            myDataColumn = New DataColumn("tenderdetil_iswinner", Type.GetType("System.Boolean"))
            .Columns.Add(myDataColumn)
            ' Create Column9: currency_id
            myDataColumn = New DataColumn("currency_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)
            ' Create Column10: rekanan_id
            myDataColumn = New DataColumn("rekanan_id", Type.GetType("System.String"))
            .Columns.Add(myDataColumn)

            .Columns("tender_id").DefaultValue = ""
            .Columns("tenderdetil_line").DefaultValue = 0
            .Columns("project_id").DefaultValue = ""
            .Columns("tenderdetil_qty").DefaultValue = 0
            .Columns("tenderdetil_idr").DefaultValue = 0
            .Columns("tenderdetil_foreign").DefaultValue = 0
            .Columns("tenderdetil_foreignrate").DefaultValue = 0
            .Columns("tenderdetil_iswinner").DefaultValue = 0
            .Columns("currency_id").DefaultValue = ""
            .Columns("rekanan_id").DefaultValue = ""
        End With

        Return result
    End Function

    ''' <summary>
    ''' Stores the project id for the next load. Call it before the form is shown, because
    ''' dlgRekanan_Load reads Project_id and does not call this itself.
    ''' </summary>
    Public Function dlgSet_projectid(ByVal projectid As String) As Boolean
        Project_id = projectid
    End Function

    'ui formatting function
    Private Function FormatDgvMstProject(ByRef objDgv As DataGridView) As Boolean
        ' Column names must include project_id, project_qty, project_idr, project_foreign,
        ' project_foreignrate and currency_id, because dlgProject_Accept reads those cells by
        ' name. The rev1 and rev2 columns are not in CreateTblMstProject's schema, so they only
        ' get data if the stored procedure returns such columns, which Fill then adds to the
        ' table.
        With objDgv
            .Columns.Clear()
            .Columns.AddRange(New DataGridViewColumn() { _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_id", "ID", "project_id", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_idext", "idext", "project_idext", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_name", "Name", "project_name", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_date", "Date", "project_date", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_datestart", "Date Start", "project_datestart", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_duration", "Duration", "project_duration", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_descr", "Descr", "project_descr", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_idr", "IDR", "project_idr", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_idr_rev1", "IDR rev1", "project_idr_rev1", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreign", "Foreign", "project_foreign", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreign_rev1", "Foreign rev1", "project_foreign_rev1", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreignrate", "Rate", "project_foreignrate", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreignrate_rev1", "Rate rev1", "project_foreignrate_rev1", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_idr_rev2", "IDR rev2", "project_idr_rev2", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreign_rev2", "Foreign rev2", "project_foreign_rev2", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_foreignrate_rev2", "Rate rev2", "project_foreignrate_rev2", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_createdate", "Create Date", "project_createdate", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_createby", "Create By", "project_createby", 80), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_modifydate", "Modify Date", "project_modifydate", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_modifyby", "Modify By", "project_modifyby", 80), _
                CreateDataGridViewColumn(New DataGridViewCheckBoxColumn, "project_isclosed", "Closed", "project_isclosed", 50), _
                CreateDataGridViewColumn(New DataGridViewCheckBoxColumn, "project_isgroup", "Group", "project_isgroup", 50), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_path", "Path", "project_path", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_parent", "Parent", "project_parent", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_requirement", "Requirement", "project_requirement", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_type", "Type", "project_type", 60), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_interval", "Interval", "project_interval", 80), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_qty", "Qty", "project_qty", 50), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_unitprice", "Unit Price", "project_unitprice", 100), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_unitid", "Unit ID", "project_unitid", 80), _
                CreateDataGridViewColumn(New DataGridViewCheckBoxColumn, "project_isapproved", "Approved", "project_isapproved", 60), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "currency_id", "Currency", "currency_id", 80), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "region_id", "Region", "region_id", 70), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "strukturunit_id", "Strukturunit", "strukturunit_id", 80), _
                CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "channel_id", "Channel", "channel_id", 70)})
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            ' Turned off so that binding tbl_MstProject later shows only the columns defined
            ' above, not one for every table column. InitLayoutUI runs before the data is bound in
            ' Load, and that order is what this relies on.
            .AutoGenerateColumns = False
            ' The user cannot edit cells, so dlgProject_Accept copies exactly the values the
            ' stored procedure returned.
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
    End Function

    ''' <summary>
    ''' Called once from dlgRekanan_Load before any data is bound.
    ''' </summary>
    Private Function InitLayoutUI() As Boolean
        FormatDgvMstProject(dgvProject)
    End Function

    ''function ui
    'binding
    Private Function BindingStop() As Boolean
        ' Returns True without doing any work.
        Return True
    End Function

    Private Function BindingStart() As Boolean
        ' Returns True without doing any work.
        Return True
    End Function

    'data connection
    Private Function dlgProject_ViewRow(ByVal Username As String, ByVal budget_id As String, ByVal dbConn As OleDb.OleDbConnection) As Boolean
        ' The project rows come from this stored procedure. Its single parameter is taken from the
        ' Project_id field, not from the method's Username or budget_id arguments.
        Dim cmd As New OleDb.OleDbCommand("bgt03_MstProject_SelectForTender", dbConn)
        cmd.Parameters.Add("@Project_id", OleDb.OleDbType.VarChar)
        cmd.Parameters("@Project_id").Value = Me.Project_id

        cmd.CommandType = CommandType.StoredProcedure
        Dim dadView As New OleDb.OleDbDataAdapter(cmd)

        ' The old table is emptied and then replaced with a fresh schema, so each load starts from
        ' the 29 base columns before Fill adds whatever extra columns the procedure returns.
        tbl_MstProject.Clear()
        tbl_MstProject = CreateTblMstProject()
        Try
            ' The connection is opened explicitly, and the Finally block closes it even when Fill
            ' or the binding throws.
            dbConn.Open()
            dadView.Fill(tbl_MstProject)
            dgvProject.DataSource = tbl_MstProject
        Catch ex As Exception
            ' Only the inner message is kept, prefixed with a label and a new line; the original
            ' exception is not attached.
            Throw New Exception("dlgRekanan: uiMstBgtProject_ViewRow()" & vbNewLine & ex.Message)
        Finally
            dbConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs when OK is pressed. For every grid row it builds one tender-detail row, stores the
    ''' table in myRetObj and closes the dialog. For example, 3 project rows for rekanan id R1 give
    ''' 3 rows, each with rekanan_id R1, tender_id "" and tenderdetil_line 0.
    ''' </summary>
    Private Function dlgProject_Accept() As Boolean
        Dim retObject As New Collection
        ' With an empty grid it returns at once: the dialog stays open and myRetObj is not
        ' assigned.
        If dgvProject.Rows.Count = 0 Then
            Exit Function
        End If

        Dim i As Integer
        Dim myDataRow As DataRow
        ' Every row in the grid is copied, whether or not it is selected.
        For i = 0 To dgvProject.Rows.Count - 1
            myDataRow = tbl_MstTenderdetil.NewRow
            ' Each cell goes through clsUtil.IsDbNull with a fallback of "" for text columns and 0
            ' for numeric ones, matching the defaults in CreateTblMstTenderdetil.
            myDataRow.Item("project_id") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("project_id").Value, "")
            myDataRow.Item("tenderdetil_qty") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("project_qty").Value, 0)
            myDataRow.Item("tenderdetil_idr") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("project_idr").Value, 0)
            myDataRow.Item("tenderdetil_foreign") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("project_foreign").Value, 0)
            myDataRow.Item("tenderdetil_foreignrate") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("project_foreignrate").Value, 0)
            myDataRow.Item("currency_id") = clsUtil.IsDbNull(dgvProject.Rows(i).Cells("currency_id").Value, "")
            ' Taken from the text box as it stands. If no rekanan was picked, this is whatever the
            ' box holds, often an empty string.
            myDataRow.Item("rekanan_id") = obj_Rekanan_id.Text
            tbl_MstTenderdetil.Rows.Add(myDataRow)
        Next
        ' Commits any pending edit on the project table's binding before the result is handed
        ' over.
        Me.BindingContext(tbl_MstProject).EndCurrentEdit()
        ' Marks the added rows as Unchanged, so the caller sees RowState Unchanged rather than
        ' Added for these rows.
        tbl_MstTenderdetil.AcceptChanges()

        ' The caller finds the table in the collection under the key "ITEM_NEW".
        retObject.Add(tbl_MstTenderdetil, "ITEM_NEW")
        ' Set before Close so the result is already in place when the dialog closes.
        myRetObj = retObject
        Me.Close()
    End Function

    'Form handling
    Private Sub dlgRekanan_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' A new connection is made for each load. dlgProject_ViewRow opens it and closes it after
        ' the fill.
        Dim dbConn As New OleDb.OleDbConnection(DSN)
        ' Columns are defined before the data is bound, so the grid does not generate its own
        ' columns.
        InitLayoutUI()
        ' The connection is opened and closed inside dlgProject_ViewRow, and any exception it
        ' throws propagates out of the Load handler.
        dlgProject_ViewRow(Username, " ", dbConn)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog configured with the given stored procedure, criteria and format
    ''' string. On a selection it writes the chosen id and name to the ByRef arguments and returns
    ''' True. If the lookup returns nothing or throws, it returns False and leaves id and name
    ''' unchanged.
    ''' </summary>
    Private Function dlg_Open(ByRef id As String, ByRef name As String, ByVal storeprocedure As String, ByVal criteria As String, ByVal formatstring As String) As Boolean
        Dim dlg As New dlg
        Dim ResultObj As Object
        Dim myRet As New Collection
        Try
            dlg.ShowInTaskbar = False
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.MinimizeBox = False
            dlg.MaximizeBox = False
            dlg.dlgSetChannelid(_CHANNEL)
            dlg.dlgSetStoreProcedure(storeprocedure)
            dlg.dlgSetCriteria(criteria)
            dlg.dlgSetFormatString(formatstring)
            ' Any exception thrown while the lookup is open is caught below, shown and reported as
            ' False.
            ResultObj = dlg.OpenDialog(Me, Me.frmUI, Me._CHANNEL)
            ' A Nothing result means the lookup closed without a selection.
            If Not ResultObj Is Nothing Then
                myRet = ResultObj
                ' Collection indexes start at 1, so these read the second and third items the
                ' lookup returned as the id and the name.
                id = myRet(2)
                name = myRet(3)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' The error is shown here with the dialog's name as the caption, so callers only see
            ' False.
            MessageBox.Show(ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub btnRekanan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRekanan.Click
        Dim myRekanan_id As String = ""
        Dim myRekanan_name As String = ""

        ' Runs the rekanan lookup with empty criteria. The text boxes change only when a selection
        ' was made, so cancelling the lookup keeps the previous choice.
        If dlg_Open(myRekanan_id, myRekanan_name, "adm03_MstRekanan_Select", "", "Rekanan_id,Rekanan|rekanan_name,Name") Then
            Me.obj_Rekanan_id.Text = myRekanan_id
            Me.obj_Rekanan_name.Text = myRekanan_name
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without assigning myRetObj, so no tender-detail table is handed back from this
        ' dialog.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The dialog only closes from here when the grid has at least one row; with no rows,
        ' nothing happens.
        dlgProject_Accept()
    End Sub
End Class
