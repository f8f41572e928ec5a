Namespace DIALOG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSelect_Project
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
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DgvProject = New System.Windows.Forms.DataGridView
        Me.btnLoadProject = New System.Windows.Forms.Button
        CType(Me.DgvProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(557, 285)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(468, 285)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DgvProject
        '
        Me.DgvProject.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvProject.Location = New System.Drawing.Point(6, 34)
        Me.DgvProject.Name = "DgvProject"
        Me.DgvProject.Size = New System.Drawing.Size(626, 245)
        Me.DgvProject.TabIndex = 49
        '
        'btnLoadProject
        '
        Me.btnLoadProject.BackColor = System.Drawing.Color.Gainsboro
        Me.btnLoadProject.Location = New System.Drawing.Point(550, 6)
        Me.btnLoadProject.Name = "btnLoadProject"
        Me.btnLoadProject.Size = New System.Drawing.Size(82, 22)
        Me.btnLoadProject.TabIndex = 52
        Me.btnLoadProject.Text = "Load Project"
        Me.btnLoadProject.UseVisualStyleBackColor = False
        '
        'dlgSelect_Project
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(642, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnLoadProject)
        Me.Controls.Add(Me.DgvProject)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelect_Project"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List Budget"
        CType(Me.DgvProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DgvProject As System.Windows.Forms.DataGridView
    Friend WithEvents btnLoadProject As System.Windows.Forms.Button
End Class
End Namespace
