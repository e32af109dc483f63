<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_look
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgv_look = New System.Windows.Forms.DataGridView()
        CType(Me.dgv_look, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv_look
        '
        Me.dgv_look.AllowUserToAddRows = False
        Me.dgv_look.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_look.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_look.Location = New System.Drawing.Point(-2, 3)
        Me.dgv_look.Name = "dgv_look"
        Me.dgv_look.RowTemplate.Height = 23
        Me.dgv_look.Size = New System.Drawing.Size(441, 382)
        Me.dgv_look.TabIndex = 0
        '
        'Frm_look
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 383)
        Me.Controls.Add(Me.dgv_look)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_look"
        Me.Text = "查看"
        CType(Me.dgv_look, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv_look As System.Windows.Forms.DataGridView
End Class
