' Holds the designer-side setup of the MDI parent window. The constructor builds the controls, and
' Dispose releases their container. The menu, toolbar and save-dialog fields are declared
' WithEvents so handlers can bind to them. It also declares a native cursor loader and gives each
' form its own database connection object.
Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because the control fields stay Nothing until it assigns
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose, and skipped when no
            ' components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 版权信息ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 购买授权ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 发布ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfd1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents 自动排课ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导出班级课程打印表按节点表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导入授权文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 本软件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The alias binds to the ANSI entry point, so the path is marshalled as ANSI; the handle
    ''' returned is zero on failure.
    ''' </summary>
    Public Declare Function LoadCursorFromFile Lib "user32" Alias "LoadCursorFromFileA" _
       (ByVal lpFileName As String) As IntPtr
    Dim cls_open As Class1
    ''' <summary>
    ''' A new connection object is created with every form instance, but nothing here opens it.
    ''' </summary>
    Dim temp_conn As New ADODB.Connection
End Class
