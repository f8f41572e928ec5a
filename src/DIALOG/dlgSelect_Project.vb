' Shows a modal grid from which the user picks one top-level project for a channel, then hands
' back its id and name. OpenDialog stores the calling form and channel, builds the grid columns
' and blocks in ShowDialog until the form closes, then returns RetObj. The load button rebuilds
' the columns and fills the grid through frmUI.DataFill. A cell click ticks only that row. OK
' copies the ticked row into a Collection keyed "project_id" and "project_name", and RetObj is
' assigned only when that id is not empty.
Imports System.Data.SqlClient

Namespace DIALOG
Public Class dlgSelect_Project

    ''' <summary>
    ''' Result returned by OpenDialog, set only by dlgBudgetDetilNew_Accept.
    ''' </summary>
    Private RetObj As Object
    Private _CHANNEL As String
    ''' <summary>
    ''' The same table is refilled on every load, and the grid is bound to it.
    ''' </summary>
    Private tbl_Project As New DataTable

    Public Function OpenDialog(ByVal owner As System.Windows.Forms.IWin32Window, ByVal m_frmui As System.Windows.Forms.IWin32Window, ByVal channel_id As String) As Object

        ' Load_Dialog calls DataFill on frmUI, so it must be set before the load button is used.
        frmUI = m_frmui
        _CHANNEL = channel_id
        InitLayoutUI()
        Me.ShowDialog(owner)
        Return RetObj

    End Function

    ''' <summary>
    ''' Clears and rebuilds all columns, so any ticks already in the grid are lost. Only the check
    ''' column stays editable.
    ''' </summary>
    Private Function FormatDgvProject(ByRef objDgv As DataGridView) As Boolean

        objDgv.Columns.Clear()

        objDgv.Columns.AddRange( _
               CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewCheckBoxColumn, "check", "Pilih", "check", 40) _
             , CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewTextBoxColumn, "project_id", "ID", "project_id", 50) _
             , CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewTextBoxColumn, "project_name", "Project", "project_name", 150) _
             , CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewTextBoxColumn, "project_datestart", "Start Date", "project_datestart", 200) _
             , CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewTextBoxColumn, "project_duration", "Duration", "project_duration", 110) _
             , CreateDataGridViewColumn(New System.Windows.Forms.DataGridViewTextBoxColumn, "project_datefinish", "Finish Date", "project_datefinish", 110) _
             )

        objDgv.AllowUserToAddRows = False
        objDgv.AllowUserToDeleteRows = False
        objDgv.AllowUserToResizeRows = False
        objDgv.AutoGenerateColumns = False
        objDgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        With objDgv

            With .Columns("project_id")
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Gainsboro
            End With

            With .Columns("project_name")
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Gainsboro
            End With

            With .Columns("project_datestart")
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Gainsboro
            End With

            With .Columns("project_duration")
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Gainsboro
            End With

            With .Columns("project_datefinish")
                .ReadOnly = True
                .DefaultCellStyle.BackColor = Color.Gainsboro
            End With

        End With

    End Function

    Private Function InitLayoutUI() As Boolean

        FormatDgvProject(DgvProject)

    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If DgvProject.CurrentRow IsNot Nothing Then
            dlgBudgetDetilNew_Accept()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lbl_Budget_id_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdbudgetMst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadProject.Click

        ' Columns are rebuilt before the refill, so earlier ticks are cleared.
        InitLayoutUI()
        Load_Dialog()

    End Sub

    Private Function Load_Dialog() As Boolean

        Dim strFilter As String = ""
        ' Only projects whose project_parent is '0' are requested. The filter is passed to
        ' DataFill as text.
        strFilter = "project_parent = '0'"

        Try
            frmUI.DataFill(tbl_Project, "bgt03_MstProject_Select", strFilter, _CHANNEL)

        Catch ex As Exception
            ' After an error, the grid is still bound to tbl_Project with whatever rows it already
            ' held.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DgvProject.DataSource = tbl_Project

        Return True

    End Function

    Private Sub DgvProject_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvProject.CellClick


        ' Clearing every row first keeps at most one row ticked, so the tick works as a single
        ' choice.
        For index As Integer = 0 To DgvProject.Rows.Count - 1
            DgvProject.Rows(index).Cells("check").Value = False
        Next

        ' RowIndex -1 is the header row, so a header click only clears the ticks.
        If e.RowIndex <> -1 Then
            DgvProject.Rows(e.RowIndex).Cells("check").Value = True
        End If

    End Sub

    Private Function dlgBudgetDetilNew_Accept() As Boolean

        Dim col As New Collection
        Dim strId As String = ""
        Dim strName As String = ""

        If Me.DgvProject.Rows.Count <> 0 Then

            With Me.DgvProject
                ' If more than one row were ticked, the last one in grid order would supply the id
                ' and name.
                For row As Integer = 0 To .Rows.Count - 1
                    ' An unset cell reads as False. If no row is ticked, Nothing is returned.
                    If .Rows(row).Cells("check").Value Then

                        strId = clsUtil.IsDbNull(.Rows(row).Cells("project_id").Value, "")
                        strName = clsUtil.IsDbNull(.Rows(row).Cells("project_name").Value, "")

                    End If

                Next row

            End With

            ' Both keys are added even when empty, but the collection is returned only if an id
            ' was found.
            col.Add(strId, "project_id")
            col.Add(strName, "project_name")

            If strId <> "" Then RetObj = col
            ' Closing ends ShowDialog, so OpenDialog returns. With no rows, OK leaves the dialog
            ' open.
            Me.Close()

        End If

    End Function

    Private Sub dlgTrnOrderReqBudget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The grid gets its columns here but stays empty until the load button is pressed.
        InitLayoutUI()
    End Sub

End Class
End Namespace
