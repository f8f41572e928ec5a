<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRekanan
    Inherits TD03WS.dlgBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvProject = New System.Windows.Forms.DataGridView()
        Me.obj_Rekanan_id = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRekanan = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.obj_Rekanan_name = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvProject)
        Me.Panel1.Location = New System.Drawing.Point(5, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(580, 234)
        Me.Panel1.TabIndex = 0
        '
        'dgvProject
        '
        Me.dgvProject.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProject.Location = New System.Drawing.Point(0, 0)
        Me.dgvProject.Name = "dgvProject"
        Me.dgvProject.Size = New System.Drawing.Size(580, 234)
        Me.dgvProject.TabIndex = 1
        '
        'obj_Rekanan_id
        '
        Me.obj_Rekanan_id.Location = New System.Drawing.Point(59, 35)
        Me.obj_Rekanan_id.Name = "obj_Rekanan_id"
        Me.obj_Rekanan_id.ReadOnly = True
        Me.obj_Rekanan_id.Size = New System.Drawing.Size(100, 20)
        Me.obj_Rekanan_id.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Rekanan"
        '
        'btnRekanan
        '
        Me.btnRekanan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnRekanan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRekanan.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRekanan.Location = New System.Drawing.Point(163, 35)
        Me.btnRekanan.Name = "btnRekanan"
        Me.btnRekanan.Size = New System.Drawing.Size(27, 20)
        Me.btnRekanan.TabIndex = 3
        Me.btnRekanan.Text = "..."
        Me.btnRekanan.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(510, 321)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(429, 321)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'obj_Rekanan_name
        '
        Me.obj_Rekanan_name.Location = New System.Drawing.Point(194, 35)
        Me.obj_Rekanan_name.Name = "obj_Rekanan_name"
        Me.obj_Rekanan_name.ReadOnly = True
        Me.obj_Rekanan_name.Size = New System.Drawing.Size(242, 20)
        Me.obj_Rekanan_name.TabIndex = 7
        '
        'dlgRekanan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 352)
        Me.Controls.Add(Me.obj_Rekanan_name)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRekanan)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.obj_Rekanan_id)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = mUiName
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = mUiName
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvProject As System.Windows.Forms.DataGridView
    Friend WithEvents obj_Rekanan_id As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRekanan As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents obj_Rekanan_name As System.Windows.Forms.TextBox
End Class
