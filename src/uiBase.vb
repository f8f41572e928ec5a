Imports System.IO

''' <summary>
''' The base of the module's screens, a UserControl that the host program loads: the toolbar, the settings,
''' the parameters the host hands over and the data fill through the DSN setting.
''' </summary>
Partial Public Class uiBase

    Public Enum FormSaveResult
        Nochanges
        SaveSuccess
        SaveError
    End Enum

    ' From the host program: the host itself (Nothing without one) and "KEY=VALUE;KEY=VALUE".
    Public Browser As Form
    Public Parameter As String = ""

    Public Sub New()
        InitializeComponent()

        ' The settings file beside the assembly: the rows of every program, then each program's own.
        tbl_MstSetting.Columns.Add("setting_name")
        tbl_MstSetting.Columns.Add("setting_value")
        tbl_MstSetting.PrimaryKey = New DataColumn() {tbl_MstSetting.Columns("setting_name")}
        tbl_MstSettingProgram.Columns.Add("program_id")
        tbl_MstSettingProgram.Columns.Add("setting_name")
        tbl_MstSettingProgram.Columns.Add("setting_value")
        Dim settings As New DataSet("Settings")
        settings.Tables.Add(tbl_MstSetting)
        settings.Tables.Add(tbl_MstSettingProgram)
        settings.ReadXml(Path.Combine(Path.GetDirectoryName(New Uri(GetType(uiBase).Assembly.CodeBase).LocalPath), "TD03WS.settings.xml"), XmlReadMode.IgnoreSchema)
    End Sub

#Region "Toolbar"
    Public Overridable Function btnNew_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnLoad_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnSave_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnDel_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnPrint_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnQuery_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnFirst_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnPrev_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnNext_Click() As Boolean
        Return True
    End Function
    Public Overridable Function btnLast_Click() As Boolean
        Return True
    End Function

    Private Sub tbtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnNew.Click, tbtnLoad.Click, tbtnSave.Click, tbtnDel.Click, tbtnPrint.Click, tbtnQuery.Click, tbtnFirst.Click, tbtnPrev.Click, tbtnNext.Click, tbtnLast.Click
        WritePendingValues(Me)
        Select Case True
            Case sender Is tbtnNew : btnNew_Click()
            Case sender Is tbtnLoad : btnLoad_Click()
            Case sender Is tbtnSave : btnSave_Click()
            Case sender Is tbtnDel : btnDel_Click()
            Case sender Is tbtnPrint : btnPrint_Click()
            Case sender Is tbtnQuery : btnQuery_Click()
            Case sender Is tbtnFirst : btnFirst_Click()
            Case sender Is tbtnPrev : btnPrev_Click()
            Case sender Is tbtnNext : btnNext_Click()
            Case sender Is tbtnLast : btnLast_Click()
        End Select
    End Sub

    ''' <summary>
    ''' Mono's EndCurrentEdit does not pull a control's pending value into its row as .NET's does. Before a toolbar
    ''' function runs, each control whose value differs from what its row shows has that value written.
    ''' </summary>
    Private Sub WritePendingValues(ByVal parent As Control)
        For Each child As Control In parent.Controls
            For Each item As Binding In child.DataBindings
                If TypeOf item.DataSource Is DataTable AndAlso item.DataSourceUpdateMode = DataSourceUpdateMode.OnValidation _
                   AndAlso item.IsBinding AndAlso item.BindingManagerBase.Count > 0 Then
                    Dim pending As Object = CallByName(child, item.PropertyName, CallType.Get)
                    item.ReadValue()
                    If Not pending.Equals(CallByName(child, item.PropertyName, CallType.Get)) Then
                        CallByName(child, item.PropertyName, CallType.Let, pending)
                        item.WriteValue()
                    End If
                End If
            Next
            WritePendingValues(child)
        Next
    End Sub

    ''' <summary>
    ''' Mono's binding differs from .NET's where the screen's bindings meet it. A freshly bound row reads as changed:
    ''' its CurrencyManager begins an edit of the row as soon as it is bound, and showing a value writes it straight
    ''' back. Its Binding drops the formattingEnabled its constructor is given and parses a formatted number such as
    ''' "1,500.00" with the type's converter, which refuses it. As in .NET, a row that has just been bound is neither
    ''' being edited nor changed, and a binding made with a format string is formatted and parses numbers with their
    ''' group separators. Its ComboBox keeps its selected item when an empty value is shown; as in .NET, none is then
    ''' selected.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        WatchBindings(Me)
        MyBase.OnLoad(e)
    End Sub

    Private Sub WatchBindings(ByVal parent As Control)
        For Each child As Control In parent.Controls
            AddHandler child.DataBindings.CollectionChanging, AddressOf DataBindings_CollectionChanging
            AddHandler child.DataBindings.CollectionChanged, AddressOf DataBindings_CollectionChanged
            WatchBindings(child)
        Next
    End Sub

    Private Sub DataBindings_CollectionChanging(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        Dim item As Binding = TryCast(e.Element, Binding)
        If e.Action <> System.ComponentModel.CollectionChangeAction.Add OrElse item Is Nothing Then Exit Sub
        If item.FormatString <> "" AndAlso Not item.FormattingEnabled Then
            AddHandler item.Parse, AddressOf Binding_Parse
            item.FormattingEnabled = True
        End If
        If TypeOf CType(sender, ControlBindingsCollection).Control Is ComboBox Then AddHandler item.Format, AddressOf ComboBox_Format
    End Sub

    Private Sub ComboBox_Format(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If Convert.ToString(e.Value) = "" Then CType(CType(sender, Binding).Control, ComboBox).SelectedIndex = -1
    End Sub

    Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        Dim item As Binding = TryCast(e.Element, Binding)
        If e.Action <> System.ComponentModel.CollectionChangeAction.Add OrElse item Is Nothing OrElse item.BindingManagerBase Is Nothing _
           OrElse item.BindingManagerBase.Position < 0 Then Exit Sub
        Dim view As DataRowView = TryCast(item.BindingManagerBase.Current, DataRowView)
        If view Is Nothing OrElse view.IsNew Then Exit Sub
        If view.IsEdit Then view.CancelEdit()
        If view.Row.RowState <> DataRowState.Modified Then Exit Sub
        For Each column As DataColumn In view.Row.Table.Columns
            If Not view.Row(column, DataRowVersion.Original).Equals(view.Row(column)) Then Exit Sub
        Next
        view.Row.RejectChanges()
    End Sub

    Private Sub Binding_Parse(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If TypeOf e.Value Is String AndAlso e.DesiredType Is GetType(Decimal) Then
            e.Value = Decimal.Parse(CStr(e.Value), Globalization.NumberStyles.Any)
        End If
    End Sub
#End Region

#Region "Parameter & Setting"
    Public Function GetParameterCollection(ByVal text As String) As Collection
        Dim result As New Collection
        For Each pair As String In text.Split(";"c)
            Dim keyValue() As String = pair.Split(New Char() {"="c}, 2)
            If keyValue.Length = 2 AndAlso Not result.Contains(keyValue(0)) Then result.Add(keyValue(1), keyValue(0))
        Next
        Return result
    End Function

    Public Function GetValueFromParameter(ByVal parameter As Collection, ByVal key As String) As String
        If parameter.Contains(key) Then Return parameter(key)
        Return ""
    End Function

    Public Function GetBolValueFromParameter(ByVal parameter As Collection, ByVal key As String) As Boolean
        Dim value As String = GetValueFromParameter(parameter, key)
        Return value <> "" AndAlso CBool(value)
    End Function

    Public Function GetSetting(ByVal name As String) As String
        Dim row As DataRow = tbl_MstSetting.Rows.Find(name)
        If row Is Nothing Then Return ""
        Return row("setting_value").ToString()
    End Function

    Public Sub MergeProgramSetting(ByVal progid As String)
        For Each row As DataRow In tbl_MstSettingProgram.Rows
            If row("program_id").Equals(progid) Then
                tbl_MstSetting.LoadDataRow(New Object() {row("setting_name"), row("setting_value")}, True)
            End If
        Next
    End Sub

    Public ReadOnly Property DSN() As String
        Get
            Return GetSetting("DSN")
        End Get
    End Property
    Public ReadOnly Property ServiceUrl() As String
        Get
            Return GetSetting("ServiceUrl")
        End Get
    End Property
    Public ReadOnly Property proxy() As String
        Get
            Return GetSetting("proxy")
        End Get
    End Property
    Public ReadOnly Property proxyip() As String
        Get
            Return GetSetting("proxyip")
        End Get
    End Property
    Public ReadOnly Property proxyport() As Integer
        Get
            Return CInt(GetSetting("proxyport"))
        End Get
    End Property
    Public ReadOnly Property UserName() As String
        Get
            Return GetSetting("UserName")
        End Get
    End Property
    Public ReadOnly Property UserNameWeb() As String
        Get
            Return GetSetting("UserNameWeb")
        End Get
    End Property
    Public ReadOnly Property UserPassword() As String
        Get
            Return GetSetting("UserPassword")
        End Get
    End Property
#End Region

#Region "Data"
    ''' <summary>
    ''' Fills tbl with the rows of a stored procedure, its arguments in order (Integer arguments as integers, the
    ''' others as VarChar). Errors go to the caller; the table is emptied only once the connection is open.
    ''' </summary>
    Public Function DataFill(ByVal tbl As DataTable, ByVal storedprocedure As String, ByVal ParamArray args() As Object) As Boolean
        Dim dbConn As New OleDb.OleDbConnection(DSN)
        Dim cmd As New OleDb.OleDbCommand(storedprocedure, dbConn)
        cmd.CommandType = CommandType.StoredProcedure
        For i As Integer = 0 To args.Length - 1
            cmd.Parameters.Add("@p" & i, If(TypeOf args(i) Is Integer, OleDb.OleDbType.Integer, OleDb.OleDbType.VarChar)).Value = args(i)
        Next
        dbConn.Open()
        Try
            tbl.Clear()
            Call New OleDb.OleDbDataAdapter(cmd).Fill(tbl)
        Finally
            dbConn.Close()
        End Try
        Return True
    End Function

    Public Function DataFillPage(ByVal tbl As DataTable, ByVal storedprocedure As String, ByVal criteria As String, ByVal page As Integer, ByVal rowsPerPage As Integer, ByVal channel As String) As Boolean
        Return DataFill(tbl, storedprocedure, criteria, page, rowsPerPage, channel)
    End Function
#End Region

End Class

Public Module modDataGridView
    Public Function CreateDataGridViewColumn(ByVal column As DataGridViewColumn, ByVal name As String, ByVal headerText As String, ByVal dataPropertyName As String, ByVal width As Integer) As DataGridViewColumn
        column.Name = name
        column.HeaderText = headerText
        column.DataPropertyName = dataPropertyName
        column.Width = width
        Return column
    End Function
End Module
