Namespace GUI.MdiChild.AdminSetting.Common.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlAdminOnOff
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents rdoOn As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOff As System.Windows.Forms.RadioButton

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.rdoOn = New System.Windows.Forms.RadioButton()
        Me.rdoOff = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Location = New System.Drawing.Point(0, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(180, 18)
        Me.lblCaption.TabIndex = 0
        '
        'rdoOn
        '
        Me.rdoOn.Location = New System.Drawing.Point(184, 0)
        Me.rdoOn.Name = "rdoOn"
        Me.rdoOn.Size = New System.Drawing.Size(116, 22)
        Me.rdoOn.TabIndex = 1
        Me.rdoOn.Text = "On"
        '
        'rdoOff
        '
        Me.rdoOff.Location = New System.Drawing.Point(304, 0)
        Me.rdoOff.Name = "rdoOff"
        Me.rdoOff.Size = New System.Drawing.Size(116, 22)
        Me.rdoOff.TabIndex = 2
        Me.rdoOff.Text = "Off"
        '
        'UCtlAdminOnOff
        '
        Me.Controls.Add(Me.rdoOff)
        Me.Controls.Add(Me.rdoOn)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "UCtlAdminOnOff"
        Me.Size = New System.Drawing.Size(480, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
