''' <summary>
''' The lookup dialog: lists the rows of a stored procedure, one column per "field,Header" pair of the format
''' string ("field,Header|field,Header"), and hands back the chosen row as a Collection: item 1 the row, then the
''' values of the format's fields in order.
''' </summary>
Public Class dlg

    Private channel_id As String
    Private storeprocedure As String
    Private criteria As String
    Private formatstring As String
    Private tbl_Lookup As New DataTable

    ''' <summary>
    ''' Each setter only stores its value and returns True. All four must be called before the
    ''' dialog is shown, because Load reads them, and splitting a Nothing format string throws.
    ''' </summary>
    Public Function dlgSetChannelid(ByVal channel_id As String) As Boolean
        Me.channel_id = channel_id
        Return True
    End Function

    Public Function dlgSetStoreProcedure(ByVal storeprocedure As String) As Boolean
        Me.storeprocedure = storeprocedure
        Return True
    End Function

    Public Function dlgSetCriteria(ByVal criteria As String) As Boolean
        Me.criteria = criteria
        Return True
    End Function

    Public Function dlgSetFormatString(ByVal formatstring As String) As Boolean
        Me.formatstring = formatstring
        Return True
    End Function

    Private Sub dlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' frmUI is the screen that OpenDialog stored before ShowDialog, so Load can use its
        ' DataFill. Criteria and channel_id go to the procedure as its first and second
        ' parameters.
        frmUI.DataFill(tbl_Lookup, storeprocedure, criteria, channel_id)
        dgvLookup.AutoGenerateColumns = False
        For Each field As String In formatstring.Split("|"c)
            Dim nameHeader() As String = field.Split(","c)
            ' Each pair needs a comma. A field absent from the filled table gives Nothing from
            ' Columns, so reading ColumnName throws here.
            dgvLookup.Columns.Add(CreateDataGridViewColumn(New DataGridViewTextBoxColumn, nameHeader(0), nameHeader(1), tbl_Lookup.Columns(nameHeader(0)).ColumnName, 150))
        Next
        dgvLookup.DataSource = tbl_Lookup
    End Sub

    Private Sub dlg_Accept()
        If dgvLookup.CurrentRow Is Nothing Then Exit Sub

        Dim row As DataRow = CType(dgvLookup.CurrentRow.DataBoundItem, DataRowView).Row
        Dim result As New Collection
        result.Add(row)
        For Each field As String In formatstring.Split("|"c)
            ' For "code,Code|name,Name" the result is {row, code value, name value}, read back as
            ' items 1 to 3.
            result.Add(row(field.Split(","c)(0)))
        Next
        ' OpenDialog returns myRetObj. Cancel or closing the window leaves it as it was, which is
        ' Nothing on a first show.
        myRetObj = result
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        dlg_Accept()
    End Sub

    Private Sub dgvLookup_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvLookup.CellDoubleClick
        If e.RowIndex >= 0 Then dlg_Accept()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
