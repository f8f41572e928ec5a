Imports System.Data.OleDb

Partial Public Class uiMstTender

#Region "Declaration"
    ''' <summary>
    ''' Used as the caption of every message box in this class, as the print document name and as
    ''' the bold title at the top of the printed page.
    ''' </summary>
    Private Const mUiName As String = "Master Tender"
    Private Const SHOW_SAVE_CONFIRMATION = True

#Region "class event"
    ''' <summary>
    ''' Events raised around open, save, new and delete, each passing the record id by reference.
    ''' Only FormAfterOpenRow and FormBeforeNew have handlers here, in the Lock UI region, and they
    ''' toggle the Save and Delete buttons. FormBeforeOpenRow is Friend, so code outside the class
    ''' can also handle it.
    ''' </summary>
    Friend Event FormBeforeOpenRow(ByRef result As Object)
    Private Event FormAfterOpenRow(ByRef id As Object)
    Private Event FormBeforeSave(ByRef id As Object)
    Private Event FormAfterSave(ByRef id As Object, ByVal result As uiBase.FormSaveResult)
    Private Event FormBeforeNew()
    Private Event FormAfterNew(ByRef result As Object)
    Private Event FormBeforeDelete(ByRef id As Object)
    Private Event FormAfterDelete(ByRef id As Object)
#End Region

    ''' <summary>
    ''' Mirrors whether the search panel is visible. btnQuery_Click sets it, and
    ''' uiMstTender_Retrieve builds a filter only while it is True.
    ''' </summary>
    Private FILTER_QUERY_MODE As Boolean
    ''' <summary>
    ''' When True, the First, Prev, Next and Last methods move without asking to save pending edits.
    ''' </summary>
    Private DATA_ISLOCKED As Boolean

    ''' <summary>
    ''' When False, uiMstTender_ConfirmSaveBeforeMove returns True at once, so navigation and tab
    ''' switches never prompt.
    ''' </summary>
    Friend bolConfirmSaveBeforeMove As Boolean = True
    Friend tbl_MstRekanan As New DataTable
    Friend tbl_MstProject As New DataTable
    Friend tbl_MstStrukturunit As New DataTable
    Friend tbl_MstCurrency As New DataTable
    Friend WithEvents flex As CustomMergeflex
    Dim objFormError As New ErrorProvider

    ''' <summary>
    ''' Size of the edit table taken right after uiMstTender_NewData adds its blank row.
    ''' uiMstTender_ConfirmSaveBeforeMove compares against it to decide whether anything was edited.
    ''' </summary>
    Private tbl_MstTender_Temp_Size As Long
    Private tbl_MstTenderdetil_Size As Long


    ''' <summary>
    ''' One page of the list, shown in DgvMstTender. Rows come from DataFillPage, and the first row
    ''' also carries the total match count in a "rows" column.
    ''' </summary>
    Private tbl_MstTender As DataTable = clsDataset.CreateTblMstTender()
    ''' <summary>
    ''' Holds the single record edited on the Data tab, and BindingStart binds the controls to it.
    ''' uiMstTender_OpenRowMaster swaps in a new table instance, so the bindings must be rebuilt
    ''' after every open.
    ''' </summary>
    Private tbl_MstTender_Temp As DataTable = clsDataset.CreateTblMstTender()

    Public WithEvents fLoadingIndicator As frmLoading = New frmLoading
    ''' <summary>
    ''' Web service client used for open, save and delete. uiMstTender_Load sets its URL and, when
    ''' configured, its proxy.
    ''' </summary>
    Friend wsDataset As New TD03WS.WSServices.wsTD03
    Friend proxyObject As System.Net.WebProxy
    ''' <summary>
    ''' Rows per page. uiMstTender_Retrieve re-reads it from the bnrow text before every fetch, and
    ''' Load seeds it from the "page" setting.
    ''' </summary>
    Friend Page As Integer

    ''' <summary>
    ''' Written only by ReceiveThread, which stores a dataset and two flags handed over by a worker.
    ''' </summary>
    Dim mdataset As DataSet, worker As Boolean = True, finish As Boolean = False 'thread progress

    Private _PROGID As String = ""
    Private _SESSIONID As String = ""
    ''' <summary>
    ''' Channel passed to every data fill, dialog and web service call. Load replaces this default
    ''' with the host's CHANNEL parameter when a Browser is present.
    ''' </summary>
    Private _CHANNEL As String = "KSN"
    Private _CHANNEL_CANBE_CHANGED As Boolean = False
    Private _CHANNEL_CANBE_BROWSED As Boolean = False

#End Region

#Region "Toolbar Handler"

    ''' <summary>
    ''' Toggles the search panel and keeps FILTER_QUERY_MODE and the toolbar check state in step
    ''' with it. The next Load therefore applies the advanced criteria only while the panel is open.
    ''' </summary>
    Public Overrides Function btnQuery_Click() As Boolean

        PnlDfSearch.Visible = Not (PnlDfSearch.Visible)

        If PnlDfSearch.Visible Then
            FILTER_QUERY_MODE = True
            tbtnQuery.CheckState = CheckState.Checked
        Else
            FILTER_QUERY_MODE = False
            tbtnQuery.CheckState = CheckState.Unchecked
        End If

        Return MyBase.btnQuery_Click()
    End Function

    ''' <summary>
    ''' On the list tab, this first switches to the Data tab. That fires the tab Selecting and
    ''' SelectedIndexChanged handlers, which open the current row or start a new one. The call to
    ''' uiMstTender_NewData below then clears it for a fresh record. On the Data tab it asks to save
    ''' pending changes first.
    ''' </summary>
    Public Overrides Function btnNew_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        If Me.ftabMain.SelectedIndex = 0 Then
            Me.ftabMain.SelectedIndex = 1
        Else
            Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes ?"
            ' A Cancel answer or a failed save stops here with the default False result, and the
            ' base handler is skipped.
            If Not uiMstTender_ConfirmSaveBeforeMove(strMessage) Then Me.Cursor = Cursors.Arrow : Exit Function
        End If
        uiMstTender_NewData()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnNew_Click()
    End Function
    ''' <summary>
    ''' Reloads the page number currently shown in the navigator, using the current filter state.
    ''' </summary>
    Public Overrides Function btnLoad_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Retrieve()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnLoad_Click()
    End Function

    Public Overrides Function btnSave_Click() As Boolean
        ' uiMstTender_FormError returns True when the amounts fail the budget check or cannot be
        ' parsed. The save and the base handler are then skipped.
        If uiMstTender_FormError() = True Then Return True

        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Save()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnSave_Click()
    End Function
    Public Overrides Function btnPrint_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Print()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnPrint_Click()
    End Function
    Public Overrides Function btnDel_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Delete()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnDel_Click()
    End Function

    ''' <summary>
    ''' The four record-navigation buttons move between rows of the grid on the current page. Page
    ''' changes go through the bnMove*Item handlers instead.
    ''' </summary>
    Public Overrides Function btnFirst_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_First()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnFirst_Click()
    End Function

    Public Overrides Function btnPrev_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Prev()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnPrev_Click()
    End Function

    Public Overrides Function btnNext_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Next()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnNext_Click()
    End Function

    Public Overrides Function btnLast_Click() As Boolean
        Me.Cursor = Cursors.WaitCursor
        uiMstTender_Last()
        Me.Cursor = Cursors.Arrow
        Return MyBase.btnLast_Click()
    End Function

#End Region

#Region "Format Dgv"
    ''' <summary>
    ''' Columns are declared by hand and AutoGenerateColumns is off, so extra fields in the table,
    ''' such as "rows" or project_name, never appear. DeleteRow, OpenRow and CellFormatting look
    ''' cells up by the strings tender_id and tender_isclosed, so those entries must keep those
    ''' names.
    ''' </summary>
    Private Function FormatDgvMstTender(ByRef objDgv As DataGridView) As Boolean

        objDgv.Columns.Clear()
        objDgv.Columns.AddRange( _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_id", "ID", "tender_id", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_name", "Name", "tender_name", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_date", "Date", "tender_date", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_descr", "Descr", "tender_descr", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_idr", "IDR", "tender_idr", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_foreign", "Foreign", "tender_foreign", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_foreignrate", "Rate", "tender_foreignrate", 100), _
        CreateDataGridViewColumn(New DataGridViewCheckBoxColumn, "tender_isclosed", "Closed", "tender_isclosed", 50), _
        CreateDataGridViewColumn(New DataGridViewCheckBoxColumn, "tender_isposted", "Posted", "tender_isposted", 50), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_createby", "Create By", "tender_createby", 80), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_createdate", "Create Date", "tender_createdate", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_modifyby", "Modify By", "tender_modifyby", 80), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "tender_modifydate", "Modify Date", "tender_modifydate", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "project_id", "Project", "project_id", 100), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "strukturunit_id", "Strukturunit", "strukturunit_id", 80), _
        CreateDataGridViewColumn(New DataGridViewTextBoxColumn, "currency_id", "Curr", "currency_id", 40) _
        )

        ' The three amount columns are right-aligned with two decimals and group separators, so
        ' 1234567.5 displays as 1,234,567.50.
        With objDgv.Columns("tender_idr")
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        With objDgv.Columns("tender_foreign")
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        With objDgv.Columns("tender_foreignrate")
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        objDgv.AllowUserToAddRows = False
        objDgv.AllowUserToDeleteRows = False
        objDgv.AllowUserToResizeRows = False
        objDgv.AutoGenerateColumns = False
        ' The grid is display-only. Records are edited on the Data tab through the bound controls.
        objDgv.ReadOnly = True
        objDgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Function

#End Region

#Region "Layout & Binding"

    Private Function InitLayoutUI() As Boolean

        ' AnchorStyles is a flag set. Adding each distinct flag once equals combining them with
        ' Or, giving all four sides so the tab control stretches with the form. Adding the same
        ' flag twice would carry into another bit.
        Me.ftabMain.Anchor = AnchorStyles.Bottom

        Me.ftabMain.Anchor += AnchorStyles.Top
        Me.ftabMain.Anchor += AnchorStyles.Right
        Me.ftabMain.Anchor += AnchorStyles.Left

        Me.ftabMain.TabPages.Item(1).BackColor = Color.Gainsboro

        ' The search panel docks at the top but stays hidden until btnQuery_Click shows it.
        PnlDfSearch.Dock = DockStyle.Top
        PnlDfSearch.Visible = False

        PnlDfMain.Dock = DockStyle.Fill

        DgvMstTender.Dock = DockStyle.Fill
        FormatDgvMstTender(DgvMstTender)

        tbtnRowAdd.Visible = True
        tbtnRowDel.Visible = True
        ToolStripSeparator4.Visible = True
    End Function

    ''' <summary>
    ''' Clears every binding on the detail controls and the search box. It must run before
    ''' BindingStart, because adding a second binding for the same property of a control throws.
    ''' </summary>
    Private Function BindingStop() As Boolean

        Me.obj_Tender_id.DataBindings.Clear()
        Me.obj_Tender_name.DataBindings.Clear()
        Me.obj_Tender_date.DataBindings.Clear()
        Me.obj_Tender_descr.DataBindings.Clear()

        Me.obj_Tender_idr.DataBindings.Clear()
        Me.obj_Tender_Foreign.DataBindings.Clear()
        Me.obj_Tender_Foreignrate.DataBindings.Clear()

        Me.obj_Tender_isclosed.DataBindings.Clear()
        Me.obj_Tender_isposted.DataBindings.Clear()

        Me.obj_Tender_createby.DataBindings.Clear()
        Me.obj_Tender_createdate.DataBindings.Clear()
        Me.obj_Tender_modifiedby.DataBindings.Clear()
        Me.obj_Tender_modifieddate.DataBindings.Clear()

        Me.obj_Project_id.DataBindings.Clear()
        Me.obj_project_name.DataBindings.Clear()
        Me.obj_strukturunit_id.DataBindings.Clear()
        Me.obj_Currency_id.DataBindings.Clear()

        Me.txtAdvSearch.DataBindings.Clear()

        Return True
    End Function

    ''' <summary>
    ''' Binds each detail control to a column of the current tbl_MstTender_Temp instance.
    ''' uiMstTender_Load and uiMstTender_OpenRowMaster call it right after BindingStop.
    ''' </summary>
    Private Function BindingStart() As Boolean

        Me.obj_Tender_id.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_id")) ' -> .NET 2.0
        Me.obj_Tender_name.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_name")) ' -> .NET 2.0
        Me.obj_Tender_date.DataBindings.Add(New Binding("Value", tbl_MstTender_Temp, "tender_date")) ' -> .NET 2.0
        Me.obj_Tender_descr.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_descr")) ' -> .NET 2.0

        ' The amount bindings format with "#,##0.00" and write back to the row on every property
        ' change. A DBNull amount displays as 0 through the null value argument.
        Me.obj_Tender_idr.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_idr", True, DataSourceUpdateMode.OnPropertyChanged, 0, "#,##0.00")) ' -> .NET 2.0
        Me.obj_Tender_Foreign.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_foreign", True, DataSourceUpdateMode.OnPropertyChanged, 0, "#,##0.00")) ' -> .NET 2.0
        Me.obj_Tender_Foreignrate.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_foreignrate", True, DataSourceUpdateMode.OnPropertyChanged, 0, "#,##0.00")) ' -> .NET 2.0

        Me.obj_Tender_isclosed.DataBindings.Add(New Binding("Checked", tbl_MstTender_Temp, "tender_isclosed")) ' -> .NET 2.0
        Me.obj_Tender_isposted.DataBindings.Add(New Binding("Checked", tbl_MstTender_Temp, "tender_isposted")) ' -> .NET 2.0
        Me.obj_Tender_createby.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_createby")) ' -> .NET 2.0
        Me.obj_Tender_createdate.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_createdate")) ' -> .NET 2.0

        Me.obj_Tender_modifiedby.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_modifyby")) ' -> .NET 2.0
        Me.obj_Tender_modifieddate.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "tender_modifydate")) ' -> .NET 2.0

        Me.obj_Project_id.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "project_id")) ' -> .NET 2.0
        Me.obj_project_name.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "project_name")) ' -> .NET 2.0
        Me.obj_strukturunit_id.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "strukturunit_id")) ' -> .NET 2.0
        Me.obj_Currency_id.DataBindings.Add(New Binding("Text", tbl_MstTender_Temp, "currency_id")) ' -> .NET 2.0

        ' Enables the advanced search text only while its checkbox is ticked. This binding is
        ' cleared and re-added with the others.
        Me.txtAdvSearch.DataBindings.Add(New Binding("Enabled", chkAdvSearch, "Checked")) ' -> .NET 2.0

        Return True
    End Function

#End Region

#Region "Business Logic & Data Handling"

    ''' <summary>
    ''' Starts a blank record. After the table is cleared, AddNew through the currency manager adds
    ''' a row, and EndCurrentEdit commits it with RowState Added, so a later save takes the Added
    ''' branch. The table size is then recorded as the baseline for change detection.
    ''' </summary>
    Private Function uiMstTender_NewData() As Boolean

        RaiseEvent FormBeforeNew()

        tbl_MstTender_Temp.Clear()

        Me.BindingContext.Item(tbl_MstTender_Temp).EndCurrentEdit()
        Try
            Me.BindingContext.Item(tbl_MstTender_Temp).AddNew()
            Me.BindingContext.Item(tbl_MstTender_Temp).EndCurrentEdit()

            tbl_MstTender_Temp_Size = clsUtil.GetDataTableSize(tbl_MstTender_Temp)

        Catch eNewData As Exception
            ' Only the exception's Source is shown, and the size baseline is left at its previous
            ' value.
            MessageBox.Show(eNewData.Source)
        End Try
    End Function

    ''' <summary>
    ''' Fetches one page of tenders into tbl_MstTender, then recomputes the page count and the
    ''' navigator state.
    ''' </summary>
    Private Function uiMstTender_Retrieve() As Boolean
        Dim intRecordCount As Integer
        Dim SearchString As String = ""
        Dim CriteriaString As String = ""
        Dim CriteriaString2 As String = ""

        'Build Search Criteria (Search String), Cek-box Header
        If FILTER_QUERY_MODE = True Then
            ' A filter is built only when filter mode is on, the advanced box is ticked and the
            ' text is not blank. For example, tender_isclosed = 0 becomes " (  tender_isclosed = 0
            ' ) ". CriteriaString2 starts empty, so the first criterion is wrapped in parentheses,
            ' and any later one would be appended with AND.
            If chkAdvSearch.Checked Then

                If Trim(txtAdvSearch.Text) <> "" Then
                    CriteriaString = " " & txtAdvSearch.Text & " "

                    If CriteriaString2 = "" Then
                        CriteriaString2 = " (" & CriteriaString & ") "
                    Else
                        CriteriaString2 += " AND " & " (" & CriteriaString & ") "
                    End If

                End If

            End If
        End If

        SearchString = CriteriaString2
        tbl_MstTender.Clear()
        Try
            ' The rows-per-page box is converted implicitly to Integer. Non-numeric text throws
            ' and is reported by the Catch below.
            Page = bnrow.Text
            DataFillPage(tbl_MstTender, "td03_MstTender_SelectByWs", SearchString, CInt(bnpage.Text), Page, _CHANNEL)

            If tbl_MstTender.Rows.Count > 0 Then
                ' The total match count is read from the "rows" column of the first returned row.
                ' An empty page leaves the count at 0, giving 0 total pages.
                intRecordCount = tbl_MstTender.Rows(0).Item("rows")
            End If

            Me.DgvMstTender.DataSource = tbl_MstTender
            ' Computes the page count as a ceiling. For 45 rows at 20 per page, 45 Mod 20 = 5, so
            ' Floor(2.25)+1 = 3. For 40 rows, 40 / 20 = 2. A page size of 0 makes Mod throw, and
            ' the Catch reports it.
            bntotalPages.Text = IIf(intRecordCount Mod Page > 0, Math.Floor(intRecordCount / Page) + 1, intRecordCount / Page)

            ' Runs after bntotalPages is set, because it compares that text with the current page
            ' to enable the arrows.
            FormatToolbarList()

            Exit Function
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Saves the edited record through the web service. The list is then updated locally instead of
    ''' being reloaded, and FormAfterSave is raised with the outcome in every branch.
    ''' </summary>
    Private Function uiMstTender_Save() As Boolean

        Dim tbl_DataSet As New DataSet
        Dim intMasterIdx As Integer
        Dim objMasterTbl As DataTable
        Dim objMasterTblRowState As DataRowState

        Dim bolSaveSuccess As Boolean
        Dim FormSaveResult As uiBase.FormSaveResult

        Dim objMasterId As New Object

        Me.Cursor = Cursors.WaitCursor

        RaiseEvent FormBeforeSave(objMasterId)

        ' EndCurrentEdit pushes any value still pending in a bound control into the row. Without
        ' it, GetChanges could miss the last edit.
        Me.BindingContext.Item(tbl_MstTender_Temp).EndCurrentEdit()
        ' GetChanges returns a new table holding only the Added or Modified rows, or Nothing when
        ' there are none. That copy can be added to the fresh DataSet sent to the service.
        objMasterTbl = tbl_MstTender_Temp.GetChanges()

        If objMasterTbl Is Nothing Then
            FormSaveResult = FormSaveResult.Nochanges
            MessageBox.Show("All changes has been saved", mUiName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Try
                ' The row state is captured now, because AcceptChanges below resets it to
                ' Unchanged and the list update depends on it.
                objMasterTblRowState = tbl_MstTender_Temp.Rows(0).RowState
                objMasterId = tbl_MstTender_Temp.Rows(0).Item("tender_id")

                If Not objMasterTbl Is Nothing Then
                    tbl_DataSet.Tables.Add(objMasterTbl)
                    tbl_DataSet.Tables(tbl_DataSet.Tables.Count - 1).TableName = "tbl_MstTender_Temp"
                End If

                ' The service receives the record id from row 0, the changes as a table named
                ' tbl_MstTender_Temp, and the user name. A False result is turned into an
                ' exception so it takes the error path.
                bolSaveSuccess = wsDataset.uiMstTender_Save(objMasterId, tbl_DataSet, UserName)

                If bolSaveSuccess = False Then
                    Throw New Exception("Cannot Save Data")
                Else
                    tbl_MstTender_Temp.AcceptChanges()

                    'Need To Refresh Data When Using Identity Table
                    If Not objMasterTbl Is Nothing Then
                        tbl_MstTender_Temp.Clear()
                        tbl_MstTender_Temp.Merge(tbl_DataSet.Tables("tbl_MstTender_Temp"))
                        tbl_MstTender_Temp.AcceptChanges()
                    End If

                    ' A new record is merged into the list. Setting Position to Count is clamped
                    ' by the currency manager to the last row, so the new record becomes current.
                    If objMasterTblRowState = DataRowState.Added Then
                        tbl_MstTender.Merge(tbl_MstTender_Temp)
                        Me.BindingContext.Item(tbl_MstTender).Position = Me.BindingContext.Item(tbl_MstTender).Count
                    ElseIf objMasterTblRowState = DataRowState.Modified Then
                        intMasterIdx = Me.BindingContext.Item(tbl_MstTender).Position
                        tbl_MstTender.Rows.RemoveAt(intMasterIdx)
                        tbl_MstTender.Merge(tbl_MstTender_Temp)
                        Me.BindingContext.Item(tbl_MstTender).Position = Me.BindingContext.Item(tbl_MstTender).Count

                    End If

                    FormSaveResult = FormSaveResult.SaveSuccess
                    MessageBox.Show("Data Saved", mUiName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

            Catch er As Exception
                ' Any exception, including the "Cannot Save Data" thrown above, yields SaveError.
                ' The temp table keeps its pending changes.
                FormSaveResult = FormSaveResult.SaveError
                MessageBox.Show("Data Cannot Be Saved" & ControlChars.CrLf & er.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try
        End If
        RaiseEvent FormAfterSave(objMasterId, FormSaveResult)
        Me.Cursor = Cursors.Arrow
    End Function

    ''' <summary>
    ''' Builds insert and update stored-procedure commands on the caller's OLE DB connection and
    ''' transaction, then lets a data adapter apply objTbl. Rows in state Added go through
    ''' InsertCommand and Modified rows through UpdateCommand. OLE DB parameters are positional, so
    ''' their order must match each procedure's parameter list.
    ''' </summary>
    Private Function uiMstTender_SaveMaster(ByRef dbConn As OleDbConnection, ByRef dbTrans As OleDbTransaction, ByRef tender_id As Object, ByVal objTbl As DataTable, ByVal MasterDataState As DataRowState) As Boolean


        Dim objCmdInsert As New OleDbCommand("td03_MstTender_Insert", dbConn)
        objCmdInsert.CommandType = CommandType.StoredProcedure

        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_id", OleDbType.VarWChar, 12, "tender_id"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_name", OleDbType.VarWChar, 50, "tender_name"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_date", OleDbType.DBTimeStamp, 4, "tender_date"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_descr", OleDbType.VarWChar, 255, "tender_descr"))

        ' Amounts are sent as decimal with precision 18 and scale 2, taking the Current version of
        ' the row value.
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_idr", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_idr", DataRowVersion.Current, Nothing))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_foreign", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_foreign", DataRowVersion.Current, Nothing))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_foreignrate", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_foreignrate", DataRowVersion.Current, Nothing))

        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_isclosed", OleDbType.Boolean, 1, "tender_isclosed"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_isposted", OleDbType.Boolean, 1, "tender_isposted"))

        ' This parameter has no source column, so the insert always takes the value set below from
        ' UserName, whatever the row holds.
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_createby", OleDbType.VarWChar, 50))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_createdate", OleDbType.DBTimeStamp, 4, "tender_createdate"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_modifyby", OleDbType.VarWChar, 50, "tender_modifyby"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@tender_modifydate", OleDbType.DBTimeStamp, 4, "tender_modifydate"))

        objCmdInsert.Parameters.Add(New OleDbParameter("@project_id", OleDbType.VarWChar, 20, "project_id"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@strukturunit_id", OleDbType.VarWChar, 7, "strukturunit_id"))
        objCmdInsert.Parameters.Add(New OleDbParameter("@currency_id", OleDbType.VarWChar, 10, "currency_id"))

        objCmdInsert.Parameters("@tender_createby").Value = UserName

        Dim objCmdUpdate As New OleDbCommand("td03_MstTender_Update", dbConn)
        objCmdUpdate.CommandType = CommandType.StoredProcedure
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_id", OleDbType.VarWChar, 12, "tender_id"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_name", OleDbType.VarWChar, 50, "tender_name"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_date", OleDbType.DBTimeStamp, 4, "tender_date"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_descr", OleDbType.VarWChar, 255, "tender_descr"))

        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_idr", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_idr", DataRowVersion.Current, Nothing))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_foreign", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_foreign", DataRowVersion.Current, Nothing))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_foreignrate", OleDbType.Decimal, 9, ParameterDirection.Input, False, 18, 2, "tender_foreignrate", DataRowVersion.Current, Nothing))

        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_isclosed", OleDbType.Boolean, 1, "tender_isclosed"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_isposted", OleDbType.Boolean, 1, "tender_isposted"))

        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_createby", OleDbType.VarWChar, 50, "tender_createby"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_createdate", OleDbType.DBTimeStamp, 4, "tender_createdate"))
        ' On update, the modifier comes from UserName instead of the row, while the creator fields
        ' are sent back from the row unchanged.
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_modifyby", OleDbType.VarWChar, 50))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@tender_modifydate", OleDbType.DBTimeStamp, 4, "tender_modifydate"))

        objCmdUpdate.Parameters.Add(New OleDbParameter("@project_id", OleDbType.VarWChar, 20, "project_id"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@strukturunit_id", OleDbType.VarWChar, 7, "strukturunit_id"))
        objCmdUpdate.Parameters.Add(New OleDbParameter("@currency_id", OleDbType.VarWChar, 10, "currency_id"))

        objCmdUpdate.Parameters("@tender_modifyby").Value = UserName

        objCmdInsert.Transaction = dbTrans
        objCmdUpdate.Transaction = dbTrans

        Dim objDataAdapter As New OleDbDataAdapter()
        objDataAdapter.UpdateCommand = objCmdUpdate
        objDataAdapter.InsertCommand = objCmdInsert

        Try
            objDataAdapter.Update(objTbl)
            ' The id is read back from the first row after Update and handed out through the ByRef
            ' parameter. The edit table is then refilled from objTbl.
            tender_id = objTbl.Rows(0).Item("tender_id")

            tbl_MstTender_Temp.Clear()
            tbl_MstTender_Temp.Merge(objTbl)

        Catch eOleDb As OleDbException
            ' Both catch blocks rethrow a plain Exception carrying only the message. Callers
            ' therefore see a generic exception rather than an OleDbException.
            Throw New Exception(eOleDb.Message)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Prints the Data tab's current values on one page. The print dialog must return OK before
    ''' anything is sent, and uiMstTender_PrintPage draws the content.
    ''' </summary>
    Private Function uiMstTender_Print() As Boolean
        Dim document As New System.Drawing.Printing.PrintDocument
        document.DocumentName = mUiName
        AddHandler document.PrintPage, AddressOf uiMstTender_PrintPage

        Dim dialog As New PrintDialog
        dialog.Document = document
        If dialog.ShowDialog(Me) = DialogResult.OK Then document.Print()
        Return True
    End Function

    Private Sub uiMstTender_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Two parallel arrays: label i is printed beside value i, so both must keep the same
        ' length and order. The project entry joins id and name with a space.
        Dim labels() As Label = {lbl_Tender_id, Label2, lbl_Tender_date, lbl_Project_id, Label1, Label7, Label4, Label6, Label5, Label3}
        Dim values() As String = {obj_Tender_id.Text, obj_Tender_name.Text, obj_Tender_date.Text, obj_Project_id.Text & " " & obj_project_name.Text, _
            obj_strukturunit_id.Text, obj_Currency_id.Text, obj_Tender_idr.Text, obj_Tender_Foreign.Text, obj_Tender_Foreignrate.Text, obj_Tender_descr.Text}
        Dim printFont As New Font(Me.Font.FontFamily, 10)
        ' Positions are in the page's default hundredths of an inch. With a top margin of 100, the
        ' title sits at 100, the first field row at 140, and the tenth at 140+9*24 = 356. Values
        ' start 120 units right of the labels. HasMorePages is never set, so a single page prints.
        Dim y As Single = e.MarginBounds.Top

        e.Graphics.DrawString(mUiName, New Font(Me.Font.FontFamily, 14, FontStyle.Bold), Brushes.Black, e.MarginBounds.Left, y)
        y += 40
        For i As Integer = 0 To labels.Length - 1
            e.Graphics.DrawString(labels(i).Text, printFont, Brushes.Black, e.MarginBounds.Left, y)
            e.Graphics.DrawString(values(i), printFont, Brushes.Black, e.MarginBounds.Left + 120, y)
            y += 24
        Next
    End Sub

    ''' <summary>
    ''' Deletes the record selected in the grid after a Yes/No prompt. FormBeforeDelete and
    ''' FormAfterDelete are raised around it with a fresh object, even when nothing is selected or
    ''' the user answers No.
    ''' </summary>
    Private Function uiMstTender_Delete() As Boolean
        Dim strDlgRes As String = ""

        Dim AutoGenID As New Object
        Me.Cursor = Cursors.WaitCursor
        RaiseEvent FormBeforeDelete(AutoGenID)
        Me.Cursor = Cursors.WaitCursor

        If Me.DgvMstTender.CurrentRow IsNot Nothing Then
            strDlgRes = MessageBox.Show("Are you sure want to delete data ?", mUiName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If strDlgRes = vbYes Then
                uiMstTender_DeleteRow(Me.DgvMstTender.CurrentRow.Index)
            End If
        End If

        RaiseEvent FormAfterDelete(AutoGenID)
        Me.Cursor = Cursors.Arrow
    End Function

    ''' <summary>
    ''' Deletes one tender through the web service, then removes it from the local list and opens a
    ''' neighbouring record. The grid row index is used directly as the table row index, so the two
    ''' must stay aligned.
    ''' </summary>
    Private Function uiMstTender_DeleteRow(ByVal rowIndex As Integer) As Boolean
        Dim tender_id As String
        tender_id = Me.DgvMstTender.Rows(rowIndex).Cells("tender_id").Value

        Try

            wsDataset.uiMstTender_DeleteRow(tender_id, UserName, UserNameWeb, UserPassword)

            If Me.DgvMstTender.Rows.Count > 1 Then
                Dim targetPos As Integer
                ' For the first row, row 1 is opened before row 0 is removed, so index 1 is still
                ' valid when read. After removal it becomes row 0.
                If rowIndex = 0 Then
                    targetPos = rowIndex + 1
                    uiMstTender_OpenRow(targetPos)
                    tbl_MstTender.Rows.RemoveAt(rowIndex)
                ElseIf rowIndex = Me.DgvMstTender.Rows.Count - 1 Then
                    targetPos = rowIndex - 1
                    uiMstTender_OpenRow(targetPos)
                    tbl_MstTender.Rows.RemoveAt(rowIndex)
                Else
                    'Get Index from Gui Dgv

                    tbl_MstTender.Rows.RemoveAt(rowIndex)
                    uiMstTender_OpenRow(rowIndex)
                End If
            Else

                ' When only one row remains, there is no neighbour to open. The edit table is
                ' emptied and the list becomes empty.
                tbl_MstTender_Temp.Clear()
                tbl_MstTender.Rows.RemoveAt(rowIndex)

            End If

        Catch eOleDb As OleDbException
            MessageBox.Show(eOleDb.Message, "OLE DB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch eSys As Exception
            MessageBox.Show(eSys.Message)
        Finally


        End Try
    End Function

    ''' <summary>
    ''' Loads the full record for a grid row into the Data tab. Errors are shown rather than thrown,
    ''' FormAfterOpenRow is always raised afterwards, and the function returns True regardless.
    ''' </summary>
    Private Function uiMstTender_OpenRow(ByVal rowIndex As Integer) As Boolean
        '---------------------------------------------------------------------
        ' Description : Function To Open Selected Row
        Dim channel_id As String = _CHANNEL
        Dim tender_id As String = Me.DgvMstTender.Rows(rowIndex).Cells("tender_id").Value

        Me.Cursor = Cursors.WaitCursor

        RaiseEvent FormBeforeOpenRow(tender_id)

        Try

            uiMstTender_OpenRowMaster(channel_id, tender_id)

        Catch eLoad As Exception
            MessageBox.Show(eLoad.Message, "Master Tender: uiMstTender_OpenRow()", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
        RaiseEvent FormAfterOpenRow(tender_id)
        Me.Cursor = Cursors.Arrow
        Return True
    End Function


    ''' <summary>
    ''' Fetches the record from the web service into a new DataSet and makes its tbl_MstTender_Temp
    ''' table the new edit table. Bindings are stopped before the swap and restarted after it,
    ''' because the old bindings point at the replaced instance. If the call throws, the controls
    ''' stay unbound until the next successful open.
    ''' </summary>
    Private Function uiMstTender_OpenRowMaster(ByVal channel_id As String, ByVal tender_id As String) As Boolean

        Dim tbl_DataSet As New DataSet

        tbl_MstTender_Temp.Clear()

        fLoadingIndicator.SetMessage("Loading Open Data Master")
        fLoadingIndicator.Refresh()

        Try
            BindingStop()

            wsDataset.uiMstTender_OpenRowMaster(tbl_DataSet, _CHANNEL, tender_id, UserName, UserNameWeb, UserPassword)

            ' The returned DataSet must contain a table named exactly tbl_MstTender_Temp, because
            ' that table becomes the new edit table and the bindings attach to it.
            tbl_MstTender_Temp = tbl_DataSet.Tables("tbl_MstTender_Temp")

            BindingStart()
        Catch eLoadRow As Exception
            Throw New Exception("Master Tender: uiTrnOrder_OpenRowMaster()" & ControlChars.CrLf & eLoadRow.Message)
        End Try

    End Function

#End Region

#Region "Navigation"

    ''' <summary>
    ''' Moves to the first grid row. On the Data tab it first asks to save unless DATA_ISLOCKED is
    ''' set, and on the list tab it moves directly. The current cell is set in column 1, which moves
    ''' the grid's current row, and uiMstTender_RefreshPosition then reloads the record when on the
    ''' Data tab.
    ''' </summary>
    Private Function uiMstTender_First() As Boolean
        Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes before move to first record ?"
        Dim intCurrTab As Integer = Me.ftabMain.SelectedIndex
        Dim bolConfirm As Boolean
        If Me.DgvMstTender.Rows.Count > 0 Then
            If intCurrTab = 1 Then
                If DATA_ISLOCKED Then
                    bolConfirm = True
                Else
                    bolConfirm = uiMstTender_ConfirmSaveBeforeMove(strMessage)
                End If
            Else
                bolConfirm = True
            End If

            If bolConfirm = True Then
                Me.DgvMstTender.CurrentCell = Me.DgvMstTender(1, 0)
                uiMstTender_RefreshPosition()
            End If
        End If

    End Function

    ''' <summary>
    ''' Same confirmation rules as uiMstTender_First. It moves one row up and does nothing when
    ''' already on row 0.
    ''' </summary>
    Private Function uiMstTender_Prev() As Boolean
        Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes before move to previous record ?"
        Dim intCurrTab As Integer = Me.ftabMain.SelectedIndex
        Dim bolConfirm As Boolean
        If Me.DgvMstTender.Rows.Count > 0 Then
            If intCurrTab = 1 Then
                If DATA_ISLOCKED Then
                    bolConfirm = True
                Else
                    bolConfirm = uiMstTender_ConfirmSaveBeforeMove(strMessage)
                End If
            Else
                bolConfirm = True
            End If

            If bolConfirm = True Then
                If Me.DgvMstTender.CurrentCell.RowIndex > 0 Then
                    Me.DgvMstTender.CurrentCell = Me.DgvMstTender(1, Me.DgvMstTender.CurrentCell.RowIndex - 1)
                    uiMstTender_RefreshPosition()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Same confirmation rules. It moves one row down and stops on the last row of the current
    ''' page.
    ''' </summary>
    Private Function uiMstTender_Next() As Boolean

        Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes before move to next record ?"
        Dim intCurrTab As Integer = Me.ftabMain.SelectedIndex
        Dim bolConfirm As Boolean
        If Me.DgvMstTender.Rows.Count > 0 Then
            If intCurrTab = 1 Then
                If DATA_ISLOCKED Then
                    bolConfirm = True
                Else
                    bolConfirm = uiMstTender_ConfirmSaveBeforeMove(strMessage)
                End If
            Else
                bolConfirm = True
            End If

            If bolConfirm Then
                If Me.DgvMstTender.CurrentCell.RowIndex < Me.DgvMstTender.Rows.Count - 1 Then
                    Me.DgvMstTender.CurrentCell = Me.DgvMstTender(1, Me.DgvMstTender.CurrentCell.RowIndex + 1)
                    uiMstTender_RefreshPosition()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Same confirmation rules. It jumps to the last row of the page loaded in the grid.
    ''' </summary>
    Private Function uiMstTender_Last() As Boolean
        Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes before move to next record ?"
        Dim intCurrTab As Integer = Me.ftabMain.SelectedIndex
        Dim bolConfirm As Boolean
        If Me.DgvMstTender.Rows.Count > 0 Then
            If intCurrTab = 1 Then
                If DATA_ISLOCKED Then
                    bolConfirm = True
                Else
                    bolConfirm = uiMstTender_ConfirmSaveBeforeMove(strMessage)
                End If
            Else
                bolConfirm = True
            End If

            If bolConfirm Then
                Me.DgvMstTender.CurrentCell = Me.DgvMstTender(1, Me.DgvMstTender.Rows.Count - 1)
                uiMstTender_RefreshPosition()
            End If
        End If

    End Function

    ''' <summary>
    ''' Reopens the grid's current row only on the Data tab. On the list tab, moving the selection
    ''' is all that is needed.
    ''' </summary>
    Private Function uiMstTender_RefreshPosition() As Boolean
        Dim intCurrTab As Integer = Me.ftabMain.SelectedIndex
        If intCurrTab = 1 Then
            uiMstTender_OpenRow(Me.DgvMstTender.CurrentRow.Index)
        End If
    End Function

    ''' <summary>
    ''' Returns True when a move or tab switch may go ahead. The checks run in order: the prompt
    ''' flag off, a posted record, and an unchanged table size all allow the move without asking.
    ''' Otherwise a Yes/No/Cancel prompt appears: Yes saves and allows the move only on success, No
    ''' allows it without saving, and Cancel blocks it.
    ''' </summary>
    Private Function uiMstTender_ConfirmSaveBeforeMove(ByVal Message As String) As Boolean

        If Not bolConfirmSaveBeforeMove Then Return True

        If obj_Tender_isposted IsNot Nothing Then
            If obj_Tender_isposted.Checked Then Return True
        End If

        Dim tbl_DataSet As New DataSet
        Dim intMasterIdx As Integer
        Dim objMasterTbl As DataTable
        Dim objMasterTblRowState As DataRowState

        Dim MoveState As Boolean = True
        Dim HasChanges As Boolean = False

        Dim DlgRes As DialogResult
        Dim FormSaveResult As uiBase.FormSaveResult
        Dim SaveResult As Boolean

        Dim objMasterId As New Object

        Me.BindingContext.Item(tbl_MstTender_Temp).EndCurrentEdit()

        ' Change detection compares the edit table's current size with the baseline recorded by
        ' uiMstTender_NewData. An equal size counts as no change.
        If clsUtil.GetDataTableSize(tbl_MstTender_Temp) = tbl_MstTender_Temp_Size Then
            HasChanges = False
            Return True
        End If
        HasChanges = True

        If Me.DgvMstTender.CurrentCell IsNot Nothing Or HasChanges Then
            Me.BindingContext.Item(tbl_MstTender_Temp).EndCurrentEdit()
            objMasterTbl = tbl_MstTender_Temp.GetChanges()

            If Not objMasterTbl Is Nothing Then

                DlgRes = MessageBox.Show(Message, mUiName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Select Case DlgRes
                    ' The DialogResult is compared with MsgBoxResult constants. Both enums share
                    ' the numbers for Yes, No and Cancel, and the late-bound comparison matches
                    ' them by value.
                    Case MsgBoxResult.Yes

                        RaiseEvent FormBeforeSave(objMasterId)

                        Try
                            objMasterTblRowState = tbl_MstTender_Temp.Rows(0).RowState
                            objMasterId = tbl_MstTender_Temp.Rows(0).Item("tender_id")

                            If Not objMasterTbl Is Nothing Then

                                tbl_DataSet.Tables.Add(objMasterTbl)
                                tbl_DataSet.Tables(tbl_DataSet.Tables.Count - 1).TableName = "tbl_MstTender_Temp"
                            End If

                            SaveResult = wsDataset.uiMstTender_Save(objMasterId, tbl_DataSet, UserName)

                            If SaveResult = False Then
                                Throw New Exception("Cannot Save Data")
                            Else
                                tbl_MstTender_Temp.AcceptChanges()

                                ' Unlike uiMstTender_Save, this path does not merge the service's
                                ' returned table back. The list is updated from the edit table as
                                ' it stands after AcceptChanges.
                                If objMasterTblRowState = DataRowState.Added Then
                                    tbl_MstTender.Merge(tbl_MstTender_Temp)
                                    Me.BindingContext.Item(tbl_MstTender).Position = Me.BindingContext.Item(tbl_MstTender).Count
                                ElseIf objMasterTblRowState = DataRowState.Modified Then
                                    intMasterIdx = Me.BindingContext.Item(tbl_MstTender).Position
                                    tbl_MstTender.Rows.RemoveAt(intMasterIdx)
                                    tbl_MstTender.Merge(tbl_MstTender_Temp)
                                    Me.BindingContext.Item(tbl_MstTender).Position = Me.BindingContext.Item(tbl_MstTender).Count

                                End If
                                FormSaveResult = FormSaveResult.SaveSuccess
                                MessageBox.Show("Data Saved", mUiName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MoveState = True
                            End If
                        Catch er As Exception
                            FormSaveResult = FormSaveResult.SaveError
                            MessageBox.Show("Data Cannot Be Saved" & ControlChars.CrLf & er.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' A failed save returns False, so the caller stays on the record or
                            ' cancels the tab switch.
                            MoveState = False
                        Finally

                        End Try
                        RaiseEvent FormAfterSave(objMasterId, FormSaveResult)
                    Case MsgBoxResult.No
                        MoveState = True
                    Case MsgBoxResult.Cancel
                        MoveState = False
                    Case Else
                End Select

            Else
                MoveState = True
            End If
        End If
        Return MoveState

    End Function

    ''' <summary>
    ''' Returns True to block a save. Both amount boxes are parsed with CDec, so grouped text such
    ''' as 1,500,000.00 is accepted. An IDR amount of 1,500,000.00 against an actual budget of
    ''' 1,200,000.00 is rejected. Empty or non-numeric text, for example before a budget is loaded,
    ''' also throws, shows the message and blocks.
    ''' </summary>
    Private Function uiMstTender_FormError() As Boolean

        Dim master As Decimal
        Dim detil As Decimal

        Try
            master = CDec(obj_Tender_idr.Text)
            detil = CDec(obj_actualbudget.Text)

            If master > detil Then
                Throw New Exception("Cannot Save Tender, Budget Overlimit!")
            End If

        Catch eFormError As Exception
            MessageBox.Show(eFormError.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Opens the budget picker seeded with the current project id. When a Collection comes back, it
    ''' copies the project, the unit and both budget figures into the form. obj_actualbudget, filled
    ''' here, is the limit that uiMstTender_FormError checks. Each key read must exist in the
    ''' returned collection.
    ''' </summary>
    Public Overridable Function Load_Budget() As Boolean
        '---------------------------------------------------------------------
        ' Description : Function Open Dialog
        Dim project_name As String
        Dim project_id As String
        Dim strukturunit_id As String
        Dim budget_value As Decimal
        Dim budget_actual As Decimal

        Dim collReturn As Collection
        Dim objRet As Object

        objRet = Open_Budget(Me.obj_Project_id.Text)
        If Not (objRet Is Nothing) Then
            collReturn = CType(objRet, Collection)
            project_id = CStr(collReturn.Item("project_id"))
            project_name = CStr(collReturn.Item("project_name"))
            strukturunit_id = CStr(collReturn.Item("strukturunit_id"))
            budget_value = CDec(collReturn.Item("idr"))
            budget_actual = CDec(collReturn.Item("actual"))

            Me.obj_Project_id.Text = project_id
            Me.obj_project_name.Text = project_name
            ' Selects by value, which matches the strukturunit_id ValueMember set up when the form
            ' loads.
            Me.obj_strukturunit_id.SelectedValue = strukturunit_id
            Me.obj_budgetproject_idr.Text = String.Format("{0:#,##0.00}", budget_value)
            Me.obj_actualbudget.Text = String.Format("{0:#,##0.00}", budget_actual)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Shows the budget selection dialog centred on this form for the current channel and returns
    ''' its result unchanged. Load_Budget treats Nothing as no selection.
    ''' </summary>
    Private Function Open_Budget(ByRef budget_id As String) As Object 'Collection
        Dim dlgBudget As New TD03WS.DIALOG.dlgSelect_Budget(DSN)

        dlgBudget.ShowInTaskbar = False
        dlgBudget.StartPosition = FormStartPosition.CenterParent
        dlgBudget.MinimizeBox = False
        dlgBudget.MaximizeBox = False
        dlgBudget.dlgSetDataRequirement(budget_id, _CHANNEL)
        Return dlgBudget.OpenDialog(Me, Me, _CHANNEL)

    End Function
#End Region

#Region "Business Logic"

    ''' <summary>
    ''' Converts a foreign amount to local value. For example, 1,000.00 at a rate of 15,000.00 gives
    ''' 15,000,000.00.
    ''' </summary>
    Private Function IDR_Calculate(ByVal foreign As Decimal, ByVal rate As Decimal) As Decimal
        Return foreign * rate

    End Function

    ''' <summary>
    ''' Switches which amount fields are editable according to the chosen currency. The local
    ''' currency, from the currency_id setting, unlocks only the IDR amount and fixes the rate at 1.
    ''' Any other currency locks IDR, unlocks the foreign amount and rate, and zeroes IDR and the
    ''' rate while keeping the foreign amount. Text equal to the type name System.Data.DataRowView
    ''' is skipped, since it is not a currency code.
    ''' </summary>
    Private Function visible_currency() As Boolean
        Dim curr As String
        With obj_Currency_id
            Try
                If (.Text) IsNot Nothing Then


                    curr = .Text
                    If Not (curr = "System.Data.DataRowView") Then
                        If curr = GetSetting("currency_id") Then
                            obj_Tender_idr.ReadOnly = False
                            obj_Tender_Foreign.ReadOnly = True
                            obj_Tender_Foreignrate.ReadOnly = True
                            ' The CDec results are assigned to Text, so the boxes receive "0", "0"
                            ' and "1" rather than formatted strings.
                            obj_Tender_idr.Text = CDec(String.Format("{0:#,##0.00}", 0))
                            obj_Tender_Foreign.Text = CDec(String.Format("{0:#,##0.00}", 0))
                            obj_Tender_Foreignrate.Text = CDec(String.Format("{0:#,##0.00}", 1))
                        Else
                            obj_Tender_idr.ReadOnly = True
                            obj_Tender_Foreign.ReadOnly = False
                            obj_Tender_Foreignrate.ReadOnly = False
                            obj_Tender_idr.Text = CDec(String.Format("{0:#,##0.00}", 0))
                            obj_Tender_Foreignrate.Text = CDec(String.Format("{0:#,##0.00}", 0))
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Function

    ''' <summary>
    ''' Shows the same over-budget warning as uiMstTender_FormError but only warns. It returns no
    ''' decision and blocks nothing.
    ''' </summary>
    Private Function budget_check() As Boolean
        Dim master As Decimal
        Dim detil As Decimal

        master = CDec(obj_Tender_idr.Text)
        detil = CDec(obj_actualbudget.Text)

        Try
            If master > detil Then
                MessageBox.Show("Cannot Save Tender, Budget Overlimit!", mUiName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function

#End Region

#Region "Lock UI"
    ''' <summary>
    ''' Runs after every open. A closed tender disables Save and Delete, overriding the tab handler
    ''' that enabled them just before the row was opened.
    ''' </summary>
    Private Sub uiMstTender_FormAfterOpenRow(ByRef id As Object) Handles Me.FormAfterOpenRow
        Try
            If obj_Tender_isclosed.Checked = True Then
                tbtnSave.Enabled = False
                tbtnDel.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A new record is never closed, so Save and Delete are turned back on before it is created.
    ''' </summary>
    Private Sub uiMstTender_FormBeforeNew() Handles Me.FormBeforeNew
        tbtnSave.Enabled = True
        tbtnDel.Enabled = True
    End Sub
#End Region

#Region "Base Control Sub Class"
    ''' <summary>
    ''' Sets up the control when it loads. In order, it reads the host parameters, lays out the UI,
    ''' picks the page size, points the web service at its URL and proxy, binds the grid and detail
    ''' controls, sets the list-tab toolbar state and fills the unit lookup. Any failure is shown in
    ''' one message.
    ''' </summary>
    Private Sub uiMstTender_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim Parameter As New Collection
        Try
            If Not (Browser Is Nothing) Then
                Parameter = GetParameterCollection(Me.Parameter)
                _PROGID = GetValueFromParameter(Parameter, "PROGID")
                _SESSIONID = GetValueFromParameter(Parameter, "SESSIONID")
                _CHANNEL = GetValueFromParameter(Parameter, "CHANNEL")
                _CHANNEL_CANBE_CHANGED = GetBolValueFromParameter(Parameter, "CHANNEL_CANBE_CHANGED")
                _CHANNEL_CANBE_BROWSED = GetBolValueFromParameter(Parameter, "CHANNEL_CANBE_BROWSED")
            End If

            InitLayoutUI()

            ' And binds tighter than Or, so this reads as (a Browser is present and the control is
            ' named MainControl) Or (no Browser and a different product name). Only in those cases
            ' is the page size taken from the "page" setting.
            If Not Browser Is Nothing And Me.Name = "MainControl" Or (Browser Is Nothing And (Not Application.ProductName = "TransBrowser")) Then
                Parameter = GetParameterCollection(Me.Parameter)
                Page = GetSetting("page")
            End If
            bnrow.Text = Page

            wsDataset.Url = ServiceUrl
            FormatToolbarList()

            ' The proxy value "noproxy" turns the proxy off. Any other value routes the web
            ' service through proxyip and proxyport, with local addresses bypassed.
            If proxy <> "noproxy" Then

                proxyObject = New System.Net.WebProxy(proxyip, proxyport)
                proxyObject.BypassProxyOnLocal = True
                wsDataset.Proxy = proxyObject
            End If

            Me.DgvMstTender.DataSource = tbl_MstTender


            If Not Browser Is Nothing And Me.Name = "MainControl" Or (Browser Is Nothing And (Not Application.ProductName = "TransBrowser")) Then
                MergeProgramSetting(_PROGID)
            End If
            ' Resetting and re-adding the bindings attaches the detail controls to the empty edit
            ' table created with the field, before any record is opened.
            Me.BindingStop()


            Me.BindingStart()

            ' Starts in list mode: only Load and Query are active until a record is opened on the
            ' Data tab.
            tbtnSave.Enabled = False
            tbtnDel.Enabled = False
            tbtnLoad.Enabled = True

            tbtnRowAdd.Enabled = False
            tbtnRowDel.Enabled = False

            tbtnQuery.Enabled = True

            chkSearchChannel.Enabled = _CHANNEL_CANBE_CHANGED
            cboSearchChannel.Enabled = _CHANNEL_CANBE_BROWSED
            If Not Browser Is Nothing And Me.Name = "MainControl" Or (Browser Is Nothing And (Not Application.ProductName = "TransBrowser")) Then
            End If

            pnl_record.Visible = False

            ' The unit lookup is filled once per load for the current channel, and the unit id
            ' serves as both value and display text.
            DataFill(tbl_MstStrukturunit, "adm03_MstStrukturunit_Select", "", _CHANNEL)
            obj_strukturunit_id.DataSource = tbl_MstStrukturunit
            obj_strukturunit_id.ValueMember = "strukturunit_id"
            obj_strukturunit_id.DisplayMember = "strukturunit_id"


        Catch Ex As Exception
            MessageBox.Show(Ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Applies the toolbar state for the tab just shown. The list tab allows Load and Query. The
    ''' Data tab allows Save, Delete and row buttons, then opens the grid's current row, or starts a
    ''' new record when the grid has no current row.
    ''' </summary>
    Private Sub ftabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftabMain.SelectedIndexChanged

        Select Case Me.ftabMain.SelectedIndex
            Case 0 '// List.
                tbtnSave.Enabled = False
                tbtnDel.Enabled = False
                tbtnLoad.Enabled = True

                tbtnQuery.Enabled = True

                tbtnRowAdd.Enabled = False
                tbtnRowDel.Enabled = False

                ftabMain.TabPages(0).BackColor = Color.WhiteSmoke
                ftabMain.TabPages(1).BackColor = Color.Gainsboro


            Case 1 '// Data
                tbtnSave.Enabled = True
                tbtnDel.Enabled = True
                tbtnLoad.Enabled = False

                tbtnQuery.Enabled = False

                tbtnRowAdd.Enabled = True
                tbtnRowDel.Enabled = True

                ftabMain.TabPages(0).BackColor = Color.Gainsboro
                ftabMain.TabPages(1).BackColor = Color.WhiteSmoke

                If Not (Me.DgvMstTender.CurrentRow Is Nothing) Then
                    uiMstTender_OpenRow(Me.DgvMstTender.CurrentRow.Index)
                Else
                    uiMstTender_NewData()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Selecting fires before the switch, so SelectedIndex still holds the tab being left. The save
    ''' prompt runs when the list tab is the one being left, and a False answer cancels the switch.
    ''' </summary>
    Private Sub ftabMain_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles ftabMain.Selecting

        Select Case Me.ftabMain.SelectedIndex
            Case 0        '// List
                Dim strMessage As String = "Data has been changed. " & vbCrLf & "Save data changes ?"
                Dim bolConfirm As Boolean
                bolConfirm = uiMstTender_ConfirmSaveBeforeMove(strMessage)
                If Not bolConfirm Then e.Cancel = True

            Case 1        '// Data

        End Select

    End Sub

#End Region

#Region "Dgv Sub Class"

    ''' <summary>
    ''' Double-clicking a data cell switches to the Data tab, and SelectedIndexChanged then opens
    ''' that row. Header clicks carry index -1 and are ignored.
    ''' </summary>
    Private Sub DgvMstTender_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvMstTender.CellDoubleClick

        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub

        If Not (Me.DgvMstTender.CurrentRow Is Nothing) Then
            Me.ftabMain.SelectedIndex = 1
        End If

    End Sub

    Private Sub DgvMstTenderdetil_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        '---------------------------------------------------------------------
        ' Description : Cek/Mark row mana yang dibuat laporan
        '---------------------------------------------------------------------


    End Sub

    ''' <summary>
    ''' Tints detail rows flagged as winners MistyRose and all others white, reading
    ''' tenderdetil_iswinner from the row being formatted.
    ''' </summary>
    Private Sub DgvMstTenderdetil_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        '---------------------------------------------------------------------
        ' Description : Set font style 
        '---------------------------------------------------------------------

        Dim objDgv As DataGridView
        Dim RowGUI As DataGridViewRow
        Dim isWinner As Boolean

        objDgv = CType(sender, DataGridView)
        RowGUI = objDgv.Rows.Item(e.RowIndex)
        isWinner = CBool(RowGUI.Cells("tenderdetil_iswinner").Value)
        Try
            If isWinner Then
                RowGUI.DefaultCellStyle.BackColor = Color.MistyRose
            Else
                RowGUI.DefaultCellStyle.BackColor = Color.White

            End If

        Catch eCellFmt As Exception
            MsgBox(eCellFmt.Message)
        End Try
    End Sub
    Private Sub DgvMstTenderdetil_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        '---------------------------------------------------------------------
        ' Description : Hilangkan default message data error pada dgv
        '---------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Runs for every cell painted, setting the whole row's background each time. Closed tenders
    ''' show in Gainsboro and open ones in white.
    ''' </summary>
    Private Sub DgvMstTender_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DgvMstTender.CellFormatting
        Dim objDgv As DataGridView
        Dim RowGUI As DataGridViewRow
        Dim verified As Boolean

        objDgv = CType(sender, DataGridView)
        RowGUI = objDgv.Rows.Item(e.RowIndex)
        verified = CBool(RowGUI.Cells("tender_isclosed").Value)
        Try
            If verified Then
                RowGUI.DefaultCellStyle.BackColor = Color.Gainsboro
            Else
                RowGUI.DefaultCellStyle.BackColor = Color.White

            End If

        Catch eCellFmt As Exception
            MsgBox(eCellFmt.Message)
        End Try
    End Sub

#End Region

#Region "FORM: UI Event"
    Private Sub btnBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBudget.Click
        Load_Budget()
    End Sub
    Private Sub lbl_adv_clear_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbl_adv_clear.LinkClicked
        txtAdvSearch.Clear()
    End Sub

    ''' <summary>
    ''' The query builder receives the list table's Clone, which has its columns but no rows, along
    ''' with the current text. The text box then takes whatever string the dialog returns.
    ''' </summary>
    Private Sub lbl_adv_query_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbl_adv_query.LinkClicked
        Dim dlgFilter As New dlgQueryBuilder

        dlgFilter.ShowInTaskbar = False
        dlgFilter.StartPosition = FormStartPosition.CenterParent
        dlgFilter.Init(txtAdvSearch.Text, tbl_MstTender.Clone)

        Dim FilterCriteria As String = dlgFilter.OpenDialog(Me)

        txtAdvSearch.Text = FilterCriteria
    End Sub

    ''' <summary>
    ''' For a non-local currency, leaving the foreign amount recomputes IDR as amount times rate,
    ''' formatted "#,##0.00". Unparsable text shows the conversion error instead.
    ''' </summary>
    Private Sub obj_Tender_Foreign_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles obj_Tender_Foreign.Validated
        Try
            If obj_Currency_id.Text <> GetSetting("currency_id") Then
                obj_Tender_idr.Text = String.Format("{0:#,##0.00}", IDR_Calculate(CDec(obj_Tender_Foreign.Text), CDec(obj_Tender_Foreignrate.Text)))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same recomputation when leaving the rate box, so IDR follows whichever of the two inputs
    ''' changed last.
    ''' </summary>
    Private Sub obj_Tender_Foreignrate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles obj_Tender_Foreignrate.Validated
        Try
            If obj_Currency_id.Text <> GetSetting("currency_id") Then
                obj_Tender_idr.Text = String.Format("{0:#,##0.00}", IDR_Calculate(CDec(obj_Tender_Foreign.Text), CDec(obj_Tender_Foreignrate.Text)))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the record panel, which Load hides at start.
    ''' </summary>
    Private Sub lbl_record_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbl_record.LinkClicked
        Try
            If pnl_record.Visible = False Then
                pnl_record.Visible = True
            Else
                pnl_record.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub



    'Event handler method.
    Public Sub ReceiveThread(ByVal mds As System.Data.DataSet, ByVal mfinish As Boolean, ByVal mworker As Boolean)
        ' Stores a worker's dataset and flags in shared fields without any locking.
        mdataset = mds
        finish = mfinish
        worker = mworker
    End Sub
#End Region

#Region "Navigation"
    ''' <summary>
    ''' Refreshes the page navigator. A page of 0 is reset to 1. Next and Last are disabled when the
    ''' current page equals the total, and Previous and First are disabled on page 1. For page 3 of
    ''' 3, only Previous and First stay active. Both texts must convert to Integer.
    ''' </summary>
    Private Function FormatToolbarList() As Boolean

        bnList.Visible = True
        bnpage.Enabled = True
        bntotalPages.Enabled = True
        bnRefresh.Enabled = True

        If bnList.Items("bnpage").Text = 0 Then
            bnList.Items("bnpage").Text = 1
        End If

        If CInt(bntotalPages.Text) = CInt(bnpage.Text) Then
            bnMoveLastItem.Enabled = False
            bnMoveNextItem.Enabled = False
            bnMoveLastItem.Enabled = False
        Else
            bnMoveLastItem.Enabled = True
            bnMoveNextItem.Enabled = True
            bnMoveLastItem.Enabled = True
        End If

        If CInt(bnpage.Text) > 1 Then
            bnMovePreviousItem.Enabled = True
            bnMoveFirstItem.Enabled = True
        Else
            bnMovePreviousItem.Enabled = False
            bnMoveFirstItem.Enabled = False
        End If


    End Function

    ''' <summary>
    ''' The button stays disabled while the next page loads, so repeated clicks cannot start
    ''' overlapping fetches. Errors are swallowed, and Finally re-enables it.
    ''' </summary>
    Private Sub bnMoveNextItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveNextItem.Click
        '---------------------------------------------------------------------
        ' Description : Move to Next Page
        '---------------------------------------------------------------------
        bnMoveNextItem.Enabled = False
        Try
            If CInt(bnpage.Text) < CInt(bntotalPages.Text) Then
                bnpage.Text = CInt(bnpage.Text) + 1
                uiMstTender_Retrieve()
            End If

        Catch eNext As Exception
        Finally
            bnMoveNextItem.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the page number shown as the total and reloads. The button is re-enabled in Finally
    ''' even if loading fails.
    ''' </summary>
    Private Sub bnMoveLastItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveLastItem.Click

        bnMoveLastItem.Enabled = False
        Try
            bnpage.Text = CInt(bntotalPages.Text)
            uiMstTender_Retrieve()

        Catch eLast As Exception
        Finally
            bnMoveLastItem.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Moves back one page only when past page 1, then reloads.
    ''' </summary>
    Private Sub bnMovePreviousItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMovePreviousItem.Click

        bnMovePreviousItem.Enabled = False
        Try
            If CInt(bnpage.Text) > 1 Then
                bnpage.Text = CInt(bnpage.Text) - 1
                uiMstTender_Retrieve()
            End If

        Catch ePrevious As Exception
        Finally
            bnMovePreviousItem.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Resets to page 1 and reloads the list.
    ''' </summary>
    Private Sub bnMoveFirstItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnMoveFirstItem.Click
        '---------------------------------------------------------------------
        ' Description : Move to First Page
        '---------------------------------------------------------------------
        bnMoveFirstItem.Enabled = False
        Try
            bnpage.Text = 1
            uiMstTender_Retrieve()

        Catch eFirst As Exception
        Finally
            bnMoveFirstItem.Enabled = True
        End Try
    End Sub

#End Region


#Region "Button click, open dialog"


    ''' <summary>
    ''' Opens the generic lookup over the currency stored procedure. When a currency is picked, it
    ''' stores the id and applies visible_currency to lock or unlock the amount fields.
    ''' </summary>
    Private Sub obj_btn_currency_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles obj_btn_currency.Click

        Dim returnId As String = ""
        Dim returnCode As String = ""

        If dlg_Open(returnId, returnCode, "adm03_MstCurrency_Select", "", "Currency_id,Currency|Currency_name,Name", "") Then
            obj_Currency_id.Text = returnId
            visible_currency()
        End If
    End Sub

    ''' <summary>
    ''' Shows the generic lookup dialog set up with a procedure, criteria, display format and
    ''' channel. It returns True with the id and name taken from items 2 and 3 of the returned
    ''' one-based Collection, and False when the dialog returns Nothing or anything throws.
    ''' </summary>
    Private Function dlg_Open(ByRef id As String, ByRef name As String, ByVal storeprocedure As String, ByVal criteria As String, ByVal formatstring As String, ByVal channel_id As String) As Boolean
        '---------------------------------------------------------------------
        ' Description : Function Open Dialog
        '       Output: True if Success return Id & Name, False Otherwise
        '---------------------------------------------------------------------
        Dim dialog As New dlg
        Dim objRet As Object


        Dim Parameter As Collection = New Collection()

        Try

            dialog.ShowInTaskbar = False
            dialog.StartPosition = FormStartPosition.CenterParent
            dialog.MinimizeBox = False
            dialog.MaximizeBox = False
            dialog.dlgSetChannelid(channel_id)
            dialog.dlgSetStoreProcedure(storeprocedure)
            dialog.dlgSetCriteria(criteria)
            dialog.dlgSetFormatString(formatstring)
            objRet = dialog.OpenDialog(Me, Me, "")

            If Not (objRet Is Nothing) Then
                Parameter = CType(objRet, Microsoft.VisualBasic.Collection)
                id = Parameter.Item(2)
                name = Parameter.Item(3)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


End Class
