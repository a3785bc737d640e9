Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSearchDevice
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
        Me.progressbarMain = New System.Windows.Forms.ProgressBar()
        Me.labProgress = New System.Windows.Forms.Label()
        Me.lstMsg = New System.Windows.Forms.ListBox()
        Me.labClose = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'progressbarMain
        '
        Me.progressbarMain.Location = New System.Drawing.Point(6, 38)
        Me.progressbarMain.Name = "progressbarMain"
        Me.progressbarMain.Size = New System.Drawing.Size(378, 22)
        Me.progressbarMain.TabIndex = 1
        '
        'labProgress
        '
        Me.labProgress.AutoSize = True
        Me.labProgress.Location = New System.Drawing.Point(385, 43)
        Me.labProgress.Name = "labProgress"
        Me.labProgress.Size = New System.Drawing.Size(17, 12)
        Me.labProgress.TabIndex = 2
        Me.labProgress.Text = "0%"
        '
        'lstMsg
        '
        Me.lstMsg.FormattingEnabled = True
        Me.lstMsg.ItemHeight = 12
        Me.lstMsg.Location = New System.Drawing.Point(6, 66)
        Me.lstMsg.Name = "lstMsg"
        Me.lstMsg.Size = New System.Drawing.Size(378, 40)
        Me.lstMsg.TabIndex = 3
        '
        'labClose
        '
        Me.labClose.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.labClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labClose.Font = New System.Drawing.Font("SimSun", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labClose.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.labClose.Location = New System.Drawing.Point(397, 7)
        Me.labClose.Name = "labClose"
        Me.labClose.Size = New System.Drawing.Size(15, 17)
        Me.labClose.TabIndex = 4
        Me.labClose.Text = "X"
        '
        'FormSearchDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 120)
        Me.Controls.Add(Me.labClose)
        Me.Controls.Add(Me.lstMsg)
        Me.Controls.Add(Me.labProgress)
        Me.Controls.Add(Me.progressbarMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormSearchDevice"
        Me.Opacity = 0.8R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormSearchDevice"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents progressbarMain As System.Windows.Forms.ProgressBar
    Friend WithEvents labProgress As System.Windows.Forms.Label
    Friend WithEvents lstMsg As System.Windows.Forms.ListBox
    Friend WithEvents labClose As System.Windows.Forms.Label
End Class
