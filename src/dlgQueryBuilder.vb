''' <summary>
''' Composes search criteria over a table's columns: each Add appends "column op 'value'", joined with AND, to
''' the criteria text, which stays editable. OK hands back the text; Cancel the criteria it was given.
''' </summary>
Public Class dlgQueryBuilder

    Private criteria As String

    Public Function Init(ByVal criteria As String, ByVal table As DataTable) As Boolean
        Me.criteria = criteria
        txtCriteria.Text = criteria
        For Each column As DataColumn In table.Columns
            cboColumn.Items.Add(column.ColumnName)
        Next
        If cboColumn.Items.Count > 0 Then cboColumn.SelectedIndex = 0
        cboOperator.SelectedIndex = 0
        Return True
    End Function

    Public Function OpenDialog(ByVal owner As IWin32Window) As String
        Me.ShowDialog(owner)
        Return criteria
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim condition As String = cboColumn.Text & " " & cboOperator.Text & " '" & txtValue.Text.Replace("'", "''") & "'"
        If txtCriteria.Text.Trim() = "" Then
            txtCriteria.Text = condition
        Else
            txtCriteria.Text &= " AND " & condition
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        criteria = txtCriteria.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
