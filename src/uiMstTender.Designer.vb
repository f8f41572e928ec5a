<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uiMstTender
    Inherits uiBase
    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uiMstTender))
        Me.ftabMain = New FlatTabControl.FlatTabControl()
        Me.ftabMain_List = New System.Windows.Forms.TabPage()
        Me.PnlDfMain = New System.Windows.Forms.Panel()
        Me.DgvMstTender = New System.Windows.Forms.DataGridView()
        Me.PnlDfFooter = New System.Windows.Forms.Panel()
        Me.bnList = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.bntotalPages = New System.Windows.Forms.ToolStripLabel()
        Me.bnMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.bnMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.bnSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.bnpage = New System.Windows.Forms.ToolStripTextBox()
        Me.lbof = New System.Windows.Forms.ToolStripLabel()
        Me.bnSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.bnMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.bnSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.lbrow = New System.Windows.Forms.ToolStripLabel()
        Me.bnSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.bnrow = New System.Windows.Forms.ToolStripTextBox()
        Me.PnlDfSearch = New System.Windows.Forms.Panel()
        Me.lbl_adv_query = New System.Windows.Forms.LinkLabel()
        Me.lbl_adv_clear = New System.Windows.Forms.LinkLabel()
        Me.txtAdvSearch = New System.Windows.Forms.TextBox()
        Me.chkAdvSearch = New System.Windows.Forms.CheckBox()
        Me.cboSearchChannel = New System.Windows.Forms.ComboBox()
        Me.chkSearchChannel = New System.Windows.Forms.CheckBox()
        Me.ftabMain_Data = New System.Windows.Forms.TabPage()
        Me.PnlDataMaster = New System.Windows.Forms.Panel()
        Me.obj_Currency_id = New System.Windows.Forms.TextBox()
        Me.obj_btn_currency = New System.Windows.Forms.Button()
        Me.lbl_record = New System.Windows.Forms.LinkLabel()
        Me.pnl_record = New System.Windows.Forms.Panel()
        Me.obj_Tender_createby = New System.Windows.Forms.TextBox()
        Me.lbl_Si_createdate = New System.Windows.Forms.Label()
        Me.obj_Tender_createdate = New System.Windows.Forms.TextBox()
        Me.lbl_Si_createby = New System.Windows.Forms.Label()
        Me.obj_Tender_modifiedby = New System.Windows.Forms.TextBox()
        Me.lbl_Si_modifieddate = New System.Windows.Forms.Label()
        Me.obj_Tender_modifieddate = New System.Windows.Forms.TextBox()
        Me.lbl_Si_modifiedby = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.obj_actualbudget = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.obj_budgetproject_idr = New System.Windows.Forms.TextBox()
        Me.obj_Tender_idr = New System.Windows.Forms.TextBox()
        Me.obj_Tender_Foreignrate = New System.Windows.Forms.TextBox()
        Me.obj_Tender_Foreign = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.obj_Tender_isclosed = New System.Windows.Forms.CheckBox()
        Me.obj_Tender_isposted = New System.Windows.Forms.CheckBox()
        Me.obj_Tender_descr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.obj_Tender_name = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.obj_strukturunit_id = New System.Windows.Forms.ComboBox()
        Me.obj_project_name = New System.Windows.Forms.TextBox()
        Me.btnBudget = New System.Windows.Forms.Button()
        Me.obj_Project_id = New System.Windows.Forms.TextBox()
        Me.obj_Tender_date = New System.Windows.Forms.DateTimePicker()
        Me.obj_Tender_id = New System.Windows.Forms.TextBox()
        Me.lbl_Tender_id = New System.Windows.Forms.Label()
        Me.lbl_Tender_date = New System.Windows.Forms.Label()
        Me.lbl_Project_id = New System.Windows.Forms.Label()
        Me.PnlDataFooter = New System.Windows.Forms.Panel()
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ftabMain.SuspendLayout()
        Me.ftabMain_List.SuspendLayout()
        Me.PnlDfMain.SuspendLayout()
        CType(Me.DgvMstTender, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlDfFooter.SuspendLayout()
        CType(Me.bnList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bnList.SuspendLayout()
        Me.PnlDfSearch.SuspendLayout()
        Me.ftabMain_Data.SuspendLayout()
        Me.PnlDataMaster.SuspendLayout()
        Me.pnl_record.SuspendLayout()
        Me.SuspendLayout()
        '
        'ftabMain
        '
        Me.ftabMain.Controls.Add(Me.ftabMain_List)
        Me.ftabMain.Controls.Add(Me.ftabMain_Data)
        Me.ftabMain.Location = New System.Drawing.Point(3, 28)
        Me.ftabMain.myBackColor = System.Drawing.Color.White
        Me.ftabMain.Name = "ftabMain"
        Me.ftabMain.SelectedIndex = 0
        Me.ftabMain.Size = New System.Drawing.Size(747, 517)
        Me.ftabMain.TabIndex = 1
        '
        'ftabMain_List
        '
        Me.ftabMain_List.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ftabMain_List.Controls.Add(Me.PnlDfMain)
        Me.ftabMain_List.Controls.Add(Me.PnlDfFooter)
        Me.ftabMain_List.Controls.Add(Me.PnlDfSearch)
        Me.ftabMain_List.Location = New System.Drawing.Point(4, 25)
        Me.ftabMain_List.Name = "ftabMain_List"
        Me.ftabMain_List.Padding = New System.Windows.Forms.Padding(3)
        Me.ftabMain_List.Size = New System.Drawing.Size(739, 488)
        Me.ftabMain_List.TabIndex = 0
        Me.ftabMain_List.Text = "List"
        '
        'PnlDfMain
        '
        Me.PnlDfMain.Controls.Add(Me.DgvMstTender)
        Me.PnlDfMain.Location = New System.Drawing.Point(20, 131)
        Me.PnlDfMain.Name = "PnlDfMain"
        Me.PnlDfMain.Size = New System.Drawing.Size(704, 296)
        Me.PnlDfMain.TabIndex = 1
        '
        'DgvMstTender
        '
        Me.DgvMstTender.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMstTender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvMstTender.Location = New System.Drawing.Point(0, 0)
        Me.DgvMstTender.Name = "DgvMstTender"
        Me.DgvMstTender.Size = New System.Drawing.Size(704, 296)
        Me.DgvMstTender.TabIndex = 0
        '
        'PnlDfFooter
        '
        Me.PnlDfFooter.Controls.Add(Me.bnList)
        Me.PnlDfFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlDfFooter.Location = New System.Drawing.Point(3, 446)
        Me.PnlDfFooter.Name = "PnlDfFooter"
        Me.PnlDfFooter.Size = New System.Drawing.Size(733, 39)
        Me.PnlDfFooter.TabIndex = 2
        '
        'bnList
        '
        Me.bnList.AddNewItem = Nothing
        Me.bnList.CountItem = Me.bntotalPages
        Me.bnList.CountItemFormat = "1"
        Me.bnList.DeleteItem = Nothing
        Me.bnList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bnList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bnMoveFirstItem, Me.bnMovePreviousItem, Me.bnSeparator, Me.bnpage, Me.lbof, Me.bntotalPages, Me.bnSeparator1, Me.bnMoveNextItem, Me.bnMoveLastItem, Me.bnSeparator2, Me.bnRefresh, Me.lbrow, Me.bnSeparator3, Me.bnrow})
        Me.bnList.Location = New System.Drawing.Point(0, 14)
        Me.bnList.Name = "bnList"
        Me.bnList.PositionItem = Me.bnpage
        Me.bnList.Size = New System.Drawing.Size(733, 25)
        Me.bnList.TabIndex = 16
        Me.bnList.Text = "BindingNavigator1"
        Me.bnList.Visible = False
        '
        'bntotalPages
        '
        Me.bntotalPages.Name = "bntotalPages"
        Me.bntotalPages.Size = New System.Drawing.Size(13, 22)
        Me.bntotalPages.Text = "1"
        Me.bntotalPages.ToolTipText = "Total number of Pages"
        '
        'bnMoveFirstItem
        '
        Me.bnMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveFirstItem.Image = CType(resources.GetObject("bnMoveFirstItem.Image"), System.Drawing.Image)
        Me.bnMoveFirstItem.Name = "bnMoveFirstItem"
        Me.bnMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.bnMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.bnMoveFirstItem.Text = "Move first"
        '
        'bnMovePreviousItem
        '
        Me.bnMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMovePreviousItem.Image = CType(resources.GetObject("bnMovePreviousItem.Image"), System.Drawing.Image)
        Me.bnMovePreviousItem.Name = "bnMovePreviousItem"
        Me.bnMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.bnMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.bnMovePreviousItem.Text = "Move previous"
        '
        'bnSeparator
        '
        Me.bnSeparator.Name = "bnSeparator"
        Me.bnSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'bnpage
        '
        Me.bnpage.AccessibleName = "Position"
        Me.bnpage.AutoSize = False
        Me.bnpage.MaxLength = 5
        Me.bnpage.Name = "bnpage"
        Me.bnpage.Size = New System.Drawing.Size(50, 21)
        Me.bnpage.Text = "0"
        Me.bnpage.ToolTipText = "Current Page"
        '
        'lbof
        '
        Me.lbof.Name = "lbof"
        Me.lbof.Size = New System.Drawing.Size(17, 22)
        Me.lbof.Text = "of"
        '
        'bnSeparator1
        '
        Me.bnSeparator1.Name = "bnSeparator1"
        Me.bnSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'bnMoveNextItem
        '
        Me.bnMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveNextItem.Image = CType(resources.GetObject("bnMoveNextItem.Image"), System.Drawing.Image)
        Me.bnMoveNextItem.Name = "bnMoveNextItem"
        Me.bnMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.bnMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.bnMoveNextItem.Text = "Move next"
        '
        'bnMoveLastItem
        '
        Me.bnMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnMoveLastItem.Image = CType(resources.GetObject("bnMoveLastItem.Image"), System.Drawing.Image)
        Me.bnMoveLastItem.Name = "bnMoveLastItem"
        Me.bnMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.bnMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.bnMoveLastItem.Text = "Move last"
        '
        'bnSeparator2
        '
        Me.bnSeparator2.Name = "bnSeparator2"
        Me.bnSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'bnRefresh
        '
        Me.bnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bnRefresh.Enabled = False
        Me.bnRefresh.Image = CType(resources.GetObject("bnRefresh.Image"), System.Drawing.Image)
        Me.bnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bnRefresh.Name = "bnRefresh"
        Me.bnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.bnRefresh.Text = "Refresh"
        '
        'lbrow
        '
        Me.lbrow.Name = "lbrow"
        Me.lbrow.Size = New System.Drawing.Size(33, 22)
        Me.lbrow.Text = "Rows"
        '
        'bnSeparator3
        '
        Me.bnSeparator3.Name = "bnSeparator3"
        Me.bnSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'bnrow
        '
        Me.bnrow.AccessibleName = "Position"
        Me.bnrow.AutoSize = False
        Me.bnrow.MaxLength = 5
        Me.bnrow.Name = "bnrow"
        Me.bnrow.Size = New System.Drawing.Size(50, 21)
        Me.bnrow.Text = "10"
        Me.bnrow.ToolTipText = "Current position"
        '
        'PnlDfSearch
        '
        Me.PnlDfSearch.Controls.Add(Me.lbl_adv_query)
        Me.PnlDfSearch.Controls.Add(Me.lbl_adv_clear)
        Me.PnlDfSearch.Controls.Add(Me.txtAdvSearch)
        Me.PnlDfSearch.Controls.Add(Me.chkAdvSearch)
        Me.PnlDfSearch.Controls.Add(Me.cboSearchChannel)
        Me.PnlDfSearch.Controls.Add(Me.chkSearchChannel)
        Me.PnlDfSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlDfSearch.Location = New System.Drawing.Point(3, 3)
        Me.PnlDfSearch.Name = "PnlDfSearch"
        Me.PnlDfSearch.Size = New System.Drawing.Size(733, 111)
        Me.PnlDfSearch.TabIndex = 0
        '
        'lbl_adv_query
        '
        Me.lbl_adv_query.AutoSize = True
        Me.lbl_adv_query.Location = New System.Drawing.Point(505, 36)
        Me.lbl_adv_query.Name = "lbl_adv_query"
        Me.lbl_adv_query.Size = New System.Drawing.Size(70, 13)
        Me.lbl_adv_query.TabIndex = 6
        Me.lbl_adv_query.TabStop = True
        Me.lbl_adv_query.Text = "Query Builder"
        '
        'lbl_adv_clear
        '
        Me.lbl_adv_clear.AutoSize = True
        Me.lbl_adv_clear.Location = New System.Drawing.Point(468, 36)
        Me.lbl_adv_clear.Name = "lbl_adv_clear"
        Me.lbl_adv_clear.Size = New System.Drawing.Size(31, 13)
        Me.lbl_adv_clear.TabIndex = 5
        Me.lbl_adv_clear.TabStop = True
        Me.lbl_adv_clear.Text = "Clear"
        '
        'txtAdvSearch
        '
        Me.txtAdvSearch.Location = New System.Drawing.Point(471, 13)
        Me.txtAdvSearch.Name = "txtAdvSearch"
        Me.txtAdvSearch.Size = New System.Drawing.Size(236, 20)
        Me.txtAdvSearch.TabIndex = 4
        '
        'chkAdvSearch
        '
        Me.chkAdvSearch.AutoSize = True
        Me.chkAdvSearch.Location = New System.Drawing.Point(380, 15)
        Me.chkAdvSearch.Name = "chkAdvSearch"
        Me.chkAdvSearch.Size = New System.Drawing.Size(85, 17)
        Me.chkAdvSearch.TabIndex = 3
        Me.chkAdvSearch.Text = "Adv. Search"
        Me.chkAdvSearch.UseVisualStyleBackColor = True
        '
        'cboSearchChannel
        '
        Me.cboSearchChannel.FormattingEnabled = True
        Me.cboSearchChannel.Location = New System.Drawing.Point(104, 13)
        Me.cboSearchChannel.Name = "cboSearchChannel"
        Me.cboSearchChannel.Size = New System.Drawing.Size(121, 21)
        Me.cboSearchChannel.TabIndex = 1
        '
        'chkSearchChannel
        '
        Me.chkSearchChannel.AutoSize = True
        Me.chkSearchChannel.Location = New System.Drawing.Point(17, 15)
        Me.chkSearchChannel.Name = "chkSearchChannel"
        Me.chkSearchChannel.Size = New System.Drawing.Size(65, 17)
        Me.chkSearchChannel.TabIndex = 0
        Me.chkSearchChannel.Text = "Channel"
        Me.chkSearchChannel.UseVisualStyleBackColor = True
        '
        'ftabMain_Data
        '
        Me.ftabMain_Data.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ftabMain_Data.Controls.Add(Me.PnlDataMaster)
        Me.ftabMain_Data.Controls.Add(Me.PnlDataFooter)
        Me.ftabMain_Data.Location = New System.Drawing.Point(4, 25)
        Me.ftabMain_Data.Name = "ftabMain_Data"
        Me.ftabMain_Data.Padding = New System.Windows.Forms.Padding(3)
        Me.ftabMain_Data.Size = New System.Drawing.Size(739, 488)
        Me.ftabMain_Data.TabIndex = 1
        Me.ftabMain_Data.Text = "Data"
        '
        'PnlDataMaster
        '
        Me.PnlDataMaster.AutoScroll = True
        Me.PnlDataMaster.Controls.Add(Me.obj_Currency_id)
        Me.PnlDataMaster.Controls.Add(Me.obj_btn_currency)
        Me.PnlDataMaster.Controls.Add(Me.lbl_record)
        Me.PnlDataMaster.Controls.Add(Me.pnl_record)
        Me.PnlDataMaster.Controls.Add(Me.Label9)
        Me.PnlDataMaster.Controls.Add(Me.obj_actualbudget)
        Me.PnlDataMaster.Controls.Add(Me.Label8)
        Me.PnlDataMaster.Controls.Add(Me.obj_budgetproject_idr)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_idr)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_Foreignrate)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_Foreign)
        Me.PnlDataMaster.Controls.Add(Me.Label7)
        Me.PnlDataMaster.Controls.Add(Me.Label6)
        Me.PnlDataMaster.Controls.Add(Me.Label5)
        Me.PnlDataMaster.Controls.Add(Me.Label4)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_isclosed)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_isposted)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_descr)
        Me.PnlDataMaster.Controls.Add(Me.Label3)
        Me.PnlDataMaster.Controls.Add(Me.Label2)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_name)
        Me.PnlDataMaster.Controls.Add(Me.Label1)
        Me.PnlDataMaster.Controls.Add(Me.obj_strukturunit_id)
        Me.PnlDataMaster.Controls.Add(Me.obj_project_name)
        Me.PnlDataMaster.Controls.Add(Me.btnBudget)
        Me.PnlDataMaster.Controls.Add(Me.obj_Project_id)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_date)
        Me.PnlDataMaster.Controls.Add(Me.obj_Tender_id)
        Me.PnlDataMaster.Controls.Add(Me.lbl_Tender_id)
        Me.PnlDataMaster.Controls.Add(Me.lbl_Tender_date)
        Me.PnlDataMaster.Controls.Add(Me.lbl_Project_id)
        Me.PnlDataMaster.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlDataMaster.Location = New System.Drawing.Point(3, 3)
        Me.PnlDataMaster.Name = "PnlDataMaster"
        Me.PnlDataMaster.Size = New System.Drawing.Size(733, 425)
        Me.PnlDataMaster.TabIndex = 0
        '
        'obj_Currency_id
        '
        Me.obj_Currency_id.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_Currency_id.Location = New System.Drawing.Point(515, 95)
        Me.obj_Currency_id.Name = "obj_Currency_id"
        Me.obj_Currency_id.ReadOnly = True
        Me.obj_Currency_id.Size = New System.Drawing.Size(93, 20)
        Me.obj_Currency_id.TabIndex = 99
        '
        'obj_btn_currency
        '
        Me.obj_btn_currency.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.obj_btn_currency.Location = New System.Drawing.Point(614, 95)
        Me.obj_btn_currency.Name = "obj_btn_currency"
        Me.obj_btn_currency.Size = New System.Drawing.Size(21, 20)
        Me.obj_btn_currency.TabIndex = 98
        Me.obj_btn_currency.UseVisualStyleBackColor = True
        '
        'lbl_record
        '
        Me.lbl_record.AutoSize = True
        Me.lbl_record.Location = New System.Drawing.Point(47, 318)
        Me.lbl_record.Name = "lbl_record"
        Me.lbl_record.Size = New System.Drawing.Size(42, 13)
        Me.lbl_record.TabIndex = 38
        Me.lbl_record.TabStop = True
        Me.lbl_record.Text = "Record"
        '
        'pnl_record
        '
        Me.pnl_record.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_record.Controls.Add(Me.obj_Tender_createby)
        Me.pnl_record.Controls.Add(Me.lbl_Si_createdate)
        Me.pnl_record.Controls.Add(Me.obj_Tender_createdate)
        Me.pnl_record.Controls.Add(Me.lbl_Si_createby)
        Me.pnl_record.Controls.Add(Me.obj_Tender_modifiedby)
        Me.pnl_record.Controls.Add(Me.lbl_Si_modifieddate)
        Me.pnl_record.Controls.Add(Me.obj_Tender_modifieddate)
        Me.pnl_record.Controls.Add(Me.lbl_Si_modifiedby)
        Me.pnl_record.Location = New System.Drawing.Point(3, 336)
        Me.pnl_record.Name = "pnl_record"
        Me.pnl_record.Size = New System.Drawing.Size(727, 86)
        Me.pnl_record.TabIndex = 37
        Me.pnl_record.Visible = False
        '
        'obj_Tender_createby
        '
        Me.obj_Tender_createby.Location = New System.Drawing.Point(100, 26)
        Me.obj_Tender_createby.Name = "obj_Tender_createby"
        Me.obj_Tender_createby.ReadOnly = True
        Me.obj_Tender_createby.Size = New System.Drawing.Size(100, 20)
        Me.obj_Tender_createby.TabIndex = 20
        '
        'lbl_Si_createdate
        '
        Me.lbl_Si_createdate.Location = New System.Drawing.Point(19, 56)
        Me.lbl_Si_createdate.Name = "lbl_Si_createdate"
        Me.lbl_Si_createdate.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Si_createdate.TabIndex = 18
        Me.lbl_Si_createdate.Text = "Created Date"
        Me.lbl_Si_createdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'obj_Tender_createdate
        '
        Me.obj_Tender_createdate.Location = New System.Drawing.Point(100, 52)
        Me.obj_Tender_createdate.Name = "obj_Tender_createdate"
        Me.obj_Tender_createdate.ReadOnly = True
        Me.obj_Tender_createdate.Size = New System.Drawing.Size(196, 20)
        Me.obj_Tender_createdate.TabIndex = 22
        '
        'lbl_Si_createby
        '
        Me.lbl_Si_createby.Location = New System.Drawing.Point(19, 30)
        Me.lbl_Si_createby.Name = "lbl_Si_createby"
        Me.lbl_Si_createby.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Si_createby.TabIndex = 19
        Me.lbl_Si_createby.Text = "Created By"
        Me.lbl_Si_createby.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'obj_Tender_modifiedby
        '
        Me.obj_Tender_modifiedby.Location = New System.Drawing.Point(511, 26)
        Me.obj_Tender_modifiedby.Name = "obj_Tender_modifiedby"
        Me.obj_Tender_modifiedby.ReadOnly = True
        Me.obj_Tender_modifiedby.Size = New System.Drawing.Size(100, 20)
        Me.obj_Tender_modifiedby.TabIndex = 23
        '
        'lbl_Si_modifieddate
        '
        Me.lbl_Si_modifieddate.Location = New System.Drawing.Point(421, 56)
        Me.lbl_Si_modifieddate.Name = "lbl_Si_modifieddate"
        Me.lbl_Si_modifieddate.Size = New System.Drawing.Size(78, 13)
        Me.lbl_Si_modifieddate.TabIndex = 16
        Me.lbl_Si_modifieddate.Text = "Modified Date"
        Me.lbl_Si_modifieddate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'obj_Tender_modifieddate
        '
        Me.obj_Tender_modifieddate.Location = New System.Drawing.Point(511, 52)
        Me.obj_Tender_modifieddate.Name = "obj_Tender_modifieddate"
        Me.obj_Tender_modifieddate.ReadOnly = True
        Me.obj_Tender_modifieddate.Size = New System.Drawing.Size(196, 20)
        Me.obj_Tender_modifieddate.TabIndex = 21
        '
        'lbl_Si_modifiedby
        '
        Me.lbl_Si_modifiedby.Location = New System.Drawing.Point(421, 30)
        Me.lbl_Si_modifiedby.Name = "lbl_Si_modifiedby"
        Me.lbl_Si_modifiedby.Size = New System.Drawing.Size(78, 13)
        Me.lbl_Si_modifiedby.TabIndex = 17
        Me.lbl_Si_modifiedby.Text = "Modified By"
        Me.lbl_Si_modifiedby.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(471, 276)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Actual"
        '
        'obj_actualbudget
        '
        Me.obj_actualbudget.Location = New System.Drawing.Point(514, 272)
        Me.obj_actualbudget.Name = "obj_actualbudget"
        Me.obj_actualbudget.ReadOnly = True
        Me.obj_actualbudget.Size = New System.Drawing.Size(121, 20)
        Me.obj_actualbudget.TabIndex = 35
        Me.obj_actualbudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(467, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Budget"
        '
        'obj_budgetproject_idr
        '
        Me.obj_budgetproject_idr.Location = New System.Drawing.Point(514, 42)
        Me.obj_budgetproject_idr.Name = "obj_budgetproject_idr"
        Me.obj_budgetproject_idr.ReadOnly = True
        Me.obj_budgetproject_idr.Size = New System.Drawing.Size(121, 20)
        Me.obj_budgetproject_idr.TabIndex = 33
        Me.obj_budgetproject_idr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'obj_Tender_idr
        '
        Me.obj_Tender_idr.Location = New System.Drawing.Point(514, 120)
        Me.obj_Tender_idr.Name = "obj_Tender_idr"
        Me.obj_Tender_idr.Size = New System.Drawing.Size(121, 20)
        Me.obj_Tender_idr.TabIndex = 31
        Me.obj_Tender_idr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'obj_Tender_Foreignrate
        '
        Me.obj_Tender_Foreignrate.Location = New System.Drawing.Point(514, 171)
        Me.obj_Tender_Foreignrate.Name = "obj_Tender_Foreignrate"
        Me.obj_Tender_Foreignrate.ReadOnly = True
        Me.obj_Tender_Foreignrate.Size = New System.Drawing.Size(121, 20)
        Me.obj_Tender_Foreignrate.TabIndex = 30
        Me.obj_Tender_Foreignrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'obj_Tender_Foreign
        '
        Me.obj_Tender_Foreign.Location = New System.Drawing.Point(514, 145)
        Me.obj_Tender_Foreign.Name = "obj_Tender_Foreign"
        Me.obj_Tender_Foreign.ReadOnly = True
        Me.obj_Tender_Foreign.Size = New System.Drawing.Size(121, 20)
        Me.obj_Tender_Foreign.TabIndex = 28
        Me.obj_Tender_Foreign.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(482, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Curr"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(466, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Foreign"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(478, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Rate"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(482, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "IDR"
        '
        'obj_Tender_isclosed
        '
        Me.obj_Tender_isclosed.AutoSize = True
        Me.obj_Tender_isclosed.Enabled = False
        Me.obj_Tender_isclosed.Location = New System.Drawing.Point(222, 44)
        Me.obj_Tender_isclosed.Name = "obj_Tender_isclosed"
        Me.obj_Tender_isclosed.Size = New System.Drawing.Size(58, 17)
        Me.obj_Tender_isclosed.TabIndex = 2
        Me.obj_Tender_isclosed.Text = "Closed"
        Me.obj_Tender_isclosed.UseVisualStyleBackColor = True
        '
        'obj_Tender_isposted
        '
        Me.obj_Tender_isposted.AutoSize = True
        Me.obj_Tender_isposted.Enabled = False
        Me.obj_Tender_isposted.Location = New System.Drawing.Point(296, 44)
        Me.obj_Tender_isposted.Name = "obj_Tender_isposted"
        Me.obj_Tender_isposted.Size = New System.Drawing.Size(59, 17)
        Me.obj_Tender_isposted.TabIndex = 2
        Me.obj_Tender_isposted.Text = "Posted"
        Me.obj_Tender_isposted.UseVisualStyleBackColor = True
        '
        'obj_Tender_descr
        '
        Me.obj_Tender_descr.Location = New System.Drawing.Point(103, 120)
        Me.obj_Tender_descr.Multiline = True
        Me.obj_Tender_descr.Name = "obj_Tender_descr"
        Me.obj_Tender_descr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.obj_Tender_descr.Size = New System.Drawing.Size(211, 100)
        Me.obj_Tender_descr.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Description"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(54, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Name"
        '
        'obj_Tender_name
        '
        Me.obj_Tender_name.Location = New System.Drawing.Point(103, 68)
        Me.obj_Tender_name.Name = "obj_Tender_name"
        Me.obj_Tender_name.Size = New System.Drawing.Size(164, 20)
        Me.obj_Tender_name.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 257)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Strukturunit"
        '
        'obj_strukturunit_id
        '
        Me.obj_strukturunit_id.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_strukturunit_id.Enabled = False
        Me.obj_strukturunit_id.FormattingEnabled = True
        Me.obj_strukturunit_id.Location = New System.Drawing.Point(103, 253)
        Me.obj_strukturunit_id.Name = "obj_strukturunit_id"
        Me.obj_strukturunit_id.Size = New System.Drawing.Size(155, 21)
        Me.obj_strukturunit_id.TabIndex = 10
        '
        'obj_project_name
        '
        Me.obj_project_name.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_project_name.Location = New System.Drawing.Point(266, 227)
        Me.obj_project_name.Name = "obj_project_name"
        Me.obj_project_name.ReadOnly = True
        Me.obj_project_name.Size = New System.Drawing.Size(167, 20)
        Me.obj_project_name.TabIndex = 9
        '
        'btnBudget
        '
        Me.btnBudget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBudget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBudget.Location = New System.Drawing.Point(232, 227)
        Me.btnBudget.Name = "btnBudget"
        Me.btnBudget.Size = New System.Drawing.Size(26, 20)
        Me.btnBudget.TabIndex = 8
        Me.btnBudget.Text = "..."
        Me.btnBudget.UseVisualStyleBackColor = True
        '
        'obj_Project_id
        '
        Me.obj_Project_id.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_Project_id.Location = New System.Drawing.Point(103, 227)
        Me.obj_Project_id.Name = "obj_Project_id"
        Me.obj_Project_id.ReadOnly = True
        Me.obj_Project_id.Size = New System.Drawing.Size(121, 20)
        Me.obj_Project_id.TabIndex = 7
        '
        'obj_Tender_date
        '
        Me.obj_Tender_date.CustomFormat = "dd/MM/yyyy"
        Me.obj_Tender_date.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.obj_Tender_date.Location = New System.Drawing.Point(103, 94)
        Me.obj_Tender_date.Name = "obj_Tender_date"
        Me.obj_Tender_date.Size = New System.Drawing.Size(121, 20)
        Me.obj_Tender_date.TabIndex = 3
        '
        'obj_Tender_id
        '
        Me.obj_Tender_id.Location = New System.Drawing.Point(103, 42)
        Me.obj_Tender_id.Name = "obj_Tender_id"
        Me.obj_Tender_id.ReadOnly = True
        Me.obj_Tender_id.Size = New System.Drawing.Size(101, 20)
        Me.obj_Tender_id.TabIndex = 1
        '
        'lbl_Tender_id
        '
        Me.lbl_Tender_id.Location = New System.Drawing.Point(60, 46)
        Me.lbl_Tender_id.Name = "lbl_Tender_id"
        Me.lbl_Tender_id.Size = New System.Drawing.Size(29, 13)
        Me.lbl_Tender_id.TabIndex = 0
        Me.lbl_Tender_id.Text = "ID"
        Me.lbl_Tender_id.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Tender_date
        '
        Me.lbl_Tender_date.Location = New System.Drawing.Point(52, 98)
        Me.lbl_Tender_date.Name = "lbl_Tender_date"
        Me.lbl_Tender_date.Size = New System.Drawing.Size(37, 13)
        Me.lbl_Tender_date.TabIndex = 0
        Me.lbl_Tender_date.Text = "Date"
        Me.lbl_Tender_date.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Project_id
        '
        Me.lbl_Project_id.Location = New System.Drawing.Point(37, 231)
        Me.lbl_Project_id.Name = "lbl_Project_id"
        Me.lbl_Project_id.Size = New System.Drawing.Size(52, 13)
        Me.lbl_Project_id.TabIndex = 0
        Me.lbl_Project_id.Text = "Project"
        Me.lbl_Project_id.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlDataFooter
        '
        Me.PnlDataFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlDataFooter.Location = New System.Drawing.Point(3, 434)
        Me.PnlDataFooter.Name = "PnlDataFooter"
        Me.PnlDataFooter.Size = New System.Drawing.Size(733, 51)
        Me.PnlDataFooter.TabIndex = 2
        '
        'uiMstTender
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ftabMain)
        Me.Name = "uiMstTender"
        Me.Controls.SetChildIndex(Me.ftabMain, 0)
        CType(Me.tbl_MstSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbl_MstSettingProgram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ftabMain.ResumeLayout(False)
        Me.ftabMain_List.ResumeLayout(False)
        Me.PnlDfMain.ResumeLayout(False)
        CType(Me.DgvMstTender, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlDfFooter.ResumeLayout(False)
        Me.PnlDfFooter.PerformLayout()
        CType(Me.bnList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bnList.ResumeLayout(False)
        Me.bnList.PerformLayout()
        Me.PnlDfSearch.ResumeLayout(False)
        Me.PnlDfSearch.PerformLayout()
        Me.ftabMain_Data.ResumeLayout(False)
        Me.PnlDataMaster.ResumeLayout(False)
        Me.PnlDataMaster.PerformLayout()
        Me.pnl_record.ResumeLayout(False)
        Me.pnl_record.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ftabMain As FlatTabControl.FlatTabControl
    Friend WithEvents ftabMain_List As System.Windows.Forms.TabPage
    Friend WithEvents ftabMain_Data As System.Windows.Forms.TabPage
    Friend WithEvents PnlDfSearch As System.Windows.Forms.Panel
    Friend WithEvents PnlDfMain As System.Windows.Forms.Panel
    Friend WithEvents PnlDfFooter As System.Windows.Forms.Panel
    Friend WithEvents PnlDataMaster As System.Windows.Forms.Panel
    Friend WithEvents PnlDataFooter As System.Windows.Forms.Panel
    Friend WithEvents DgvMstTender As System.Windows.Forms.DataGridView
    Friend WithEvents chkSearchChannel As System.Windows.Forms.CheckBox
    Friend WithEvents cboSearchChannel As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Tender_id As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_id As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Tender_date As System.Windows.Forms.Label
    Friend WithEvents lbl_Project_id As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents obj_project_name As System.Windows.Forms.TextBox
    Friend WithEvents btnBudget As System.Windows.Forms.Button
    Friend WithEvents obj_Project_id As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents obj_strukturunit_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_adv_query As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_adv_clear As System.Windows.Forms.LinkLabel
    Friend WithEvents txtAdvSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkAdvSearch As System.Windows.Forms.CheckBox
    Friend WithEvents obj_Tender_descr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_createby As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Si_createby As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_createdate As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Si_createdate As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_modifiedby As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Si_modifiedby As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_modifieddate As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Si_modifieddate As System.Windows.Forms.Label
    Friend WithEvents obj_Tender_isclosed As System.Windows.Forms.CheckBox
    Friend WithEvents obj_Tender_isposted As System.Windows.Forms.CheckBox
    Friend WithEvents obj_Tender_idr As System.Windows.Forms.TextBox
    Friend WithEvents obj_Tender_Foreignrate As System.Windows.Forms.TextBox
    Friend WithEvents obj_Tender_Foreign As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents obj_budgetproject_idr As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents obj_actualbudget As System.Windows.Forms.TextBox
    Friend WithEvents lbl_record As System.Windows.Forms.LinkLabel
    Friend WithEvents pnl_record As System.Windows.Forms.Panel
    Friend WithEvents bnList As System.Windows.Forms.BindingNavigator
    Friend WithEvents bntotalPages As System.Windows.Forms.ToolStripLabel
    Friend WithEvents bnMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnpage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lbof As System.Windows.Forms.ToolStripLabel
    Friend WithEvents bnSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents bnSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbrow As System.Windows.Forms.ToolStripLabel
    Friend WithEvents bnSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bnrow As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents obj_Currency_id As System.Windows.Forms.TextBox
    Friend WithEvents obj_btn_currency As System.Windows.Forms.Button

End Class
