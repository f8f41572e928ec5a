<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uiBase
    Inherits System.Windows.Forms.UserControl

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
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbtnNew = New System.Windows.Forms.ToolStripButton()
        Me.tbtnLoad = New System.Windows.Forms.ToolStripButton()
        Me.tbtnSave = New System.Windows.Forms.ToolStripButton()
        Me.tbtnDel = New System.Windows.Forms.ToolStripButton()
        Me.tbtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnQuery = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnFirst = New System.Windows.Forms.ToolStripButton()
        Me.tbtnPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbtnNext = New System.Windows.Forms.ToolStripButton()
        Me.tbtnLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnRowAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbtnRowDel = New System.Windows.Forms.ToolStripButton()
        Me.tbl_MstSetting = New System.Data.DataTable("tbl_MstSetting")
        Me.tbl_MstSettingProgram = New System.Data.DataTable("tbl_MstSettingProgram")
        Me.tbrMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrMain
        '
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnNew, Me.tbtnLoad, Me.tbtnSave, Me.tbtnDel, Me.tbtnPrint, Me.ToolStripSeparator1, Me.tbtnQuery, Me.ToolStripSeparator2, Me.tbtnFirst, Me.tbtnPrev, Me.tbtnNext, Me.tbtnLast, Me.ToolStripSeparator4, Me.tbtnRowAdd, Me.tbtnRowDel})
        Me.tbrMain.Location = New System.Drawing.Point(0, 0)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(753, 25)
        Me.tbrMain.TabIndex = 0
        '
        'tbtnNew .. tbtnRowDel
        '
        Me.tbtnNew.Name = "tbtnNew"
        Me.tbtnNew.Text = "New"
        Me.tbtnLoad.Name = "tbtnLoad"
        Me.tbtnLoad.Text = "Load"
        Me.tbtnSave.Name = "tbtnSave"
        Me.tbtnSave.Text = "Save"
        Me.tbtnDel.Name = "tbtnDel"
        Me.tbtnDel.Text = "Delete"
        Me.tbtnPrint.Name = "tbtnPrint"
        Me.tbtnPrint.Text = "Print"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tbtnQuery.Name = "tbtnQuery"
        Me.tbtnQuery.Text = "Query"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.tbtnFirst.Name = "tbtnFirst"
        Me.tbtnFirst.Text = "First"
        Me.tbtnPrev.Name = "tbtnPrev"
        Me.tbtnPrev.Text = "Prev"
        Me.tbtnNext.Name = "tbtnNext"
        Me.tbtnNext.Text = "Next"
        Me.tbtnLast.Name = "tbtnLast"
        Me.tbtnLast.Text = "Last"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Visible = False
        Me.tbtnRowAdd.Name = "tbtnRowAdd"
        Me.tbtnRowAdd.Text = "Add Row"
        Me.tbtnRowAdd.Visible = False
        Me.tbtnRowDel.Name = "tbtnRowDel"
        Me.tbtnRowDel.Text = "Delete Row"
        Me.tbtnRowDel.Visible = False
        '
        'uiBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.tbrMain)
        Me.Name = "uiBase"
        Me.Size = New System.Drawing.Size(753, 548)
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnRowAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnRowDel As System.Windows.Forms.ToolStripButton
    Friend tbl_MstSetting As System.Data.DataTable
    Friend tbl_MstSettingProgram As System.Data.DataTable

End Class
