<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_kc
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
        Me.dgv_kc = New System.Windows.Forms.DataGridView()
        CType(Me.dgv_kc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv_kc
        '
        Me.dgv_kc.AllowUserToAddRows = False
        Me.dgv_kc.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_kc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_kc.Location = New System.Drawing.Point(-1, 1)
        Me.dgv_kc.Name = "dgv_kc"
        Me.dgv_kc.RowTemplate.Height = 23
        Me.dgv_kc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_kc.Size = New System.Drawing.Size(321, 348)
        Me.dgv_kc.TabIndex = 0
        '
        'Frm_kc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 350)
        Me.Controls.Add(Me.dgv_kc)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_kc"
        Me.Text = "班级课程"
        CType(Me.dgv_kc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv_kc As System.Windows.Forms.DataGridView
End Class
