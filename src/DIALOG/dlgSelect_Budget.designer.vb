Namespace DIALOG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelect_Budget
    Inherits dlgBase

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSelect_Budget))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btncancel = New System.Windows.Forms.Button
        Me.btn_Project_id = New System.Windows.Forms.Button
        Me.obj_Project_id = New System.Windows.Forms.TextBox
        Me.lbl_Budget_id = New System.Windows.Forms.Label
        Me.obj_Project_name = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DgvMstProject = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnLoadBudget = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvMstProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(757, 364)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 23)
        Me.btnOK.TabIndex = 45
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btncancel
        '
        Me.btncancel.Location = New System.Drawing.Point(674, 364)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(77, 23)
        Me.btncancel.TabIndex = 46
        Me.btncancel.Text = "Cancel"
        Me.btncancel.UseVisualStyleBackColor = True
        '
        'btn_Project_id
        '
        Me.btn_Project_id.BackColor = System.Drawing.Color.Gainsboro
        Me.btn_Project_id.Location = New System.Drawing.Point(177, 12)
        Me.btn_Project_id.Name = "btn_Project_id"
        Me.btn_Project_id.Size = New System.Drawing.Size(24, 22)
        Me.btn_Project_id.TabIndex = 55
        Me.btn_Project_id.Text = "..."
        Me.btn_Project_id.UseVisualStyleBackColor = False
        '
        'obj_Project_id
        '
        Me.obj_Project_id.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_Project_id.Location = New System.Drawing.Point(66, 12)
        Me.obj_Project_id.Name = "obj_Project_id"
        Me.obj_Project_id.ReadOnly = True
        Me.obj_Project_id.Size = New System.Drawing.Size(105, 20)
        Me.obj_Project_id.TabIndex = 54
        '
        'lbl_Budget_id
        '
        Me.lbl_Budget_id.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Budget_id.Name = "lbl_Budget_id"
        Me.lbl_Budget_id.Size = New System.Drawing.Size(48, 16)
        Me.lbl_Budget_id.TabIndex = 53
        Me.lbl_Budget_id.Text = "Project"
        Me.lbl_Budget_id.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'obj_Project_name
        '
        Me.obj_Project_name.BackColor = System.Drawing.Color.Gainsboro
        Me.obj_Project_name.Location = New System.Drawing.Point(207, 12)
        Me.obj_Project_name.Name = "obj_Project_name"
        Me.obj_Project_name.ReadOnly = True
        Me.obj_Project_name.Size = New System.Drawing.Size(249, 20)
        Me.obj_Project_name.TabIndex = 56
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DgvMstProject)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(828, 299)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Budget"
        '
        'DgvMstProject
        '
        Me.DgvMstProject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DgvMstProject.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.DgvMstProject.ColumnInfo = "6,0,0,0,0,85,Columns:0{Width:54;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.DgvMstProject.Location = New System.Drawing.Point(6, 19)
        Me.DgvMstProject.Name = "DgvMstProject"
        Me.DgvMstProject.Rows.Count = 6
        Me.DgvMstProject.Rows.DefaultSize = 17
        Me.DgvMstProject.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DgvMstProject.Size = New System.Drawing.Size(816, 274)
        Me.DgvMstProject.StyleInfo = resources.GetString("DgvMstProject.StyleInfo")
        Me.DgvMstProject.TabIndex = 48
        '
        'btnLoadBudget
        '
        Me.btnLoadBudget.Location = New System.Drawing.Point(750, 30)
        Me.btnLoadBudget.Name = "btnLoadBudget"
        Me.btnLoadBudget.Size = New System.Drawing.Size(84, 23)
        Me.btnLoadBudget.TabIndex = 59
        Me.btnLoadBudget.Text = "Load Budget"
        Me.btnLoadBudget.UseVisualStyleBackColor = True
        '
        'dlgSelect_Budget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 395)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnLoadBudget)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.obj_Project_name)
        Me.Controls.Add(Me.btn_Project_id)
        Me.Controls.Add(Me.obj_Project_id)
        Me.Controls.Add(Me.lbl_Budget_id)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "dlgSelect_Budget"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List of Budget"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DgvMstProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btncancel As System.Windows.Forms.Button
    Friend WithEvents btn_Project_id As System.Windows.Forms.Button
    Friend WithEvents obj_Project_id As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Budget_id As System.Windows.Forms.Label
    Friend WithEvents obj_Project_name As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DgvMstProject As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnLoadBudget As System.Windows.Forms.Button

End Class
End Namespace
