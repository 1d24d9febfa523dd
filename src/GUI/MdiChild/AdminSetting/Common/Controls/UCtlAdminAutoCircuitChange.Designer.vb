Namespace GUI.MdiChild.AdminSetting.Common.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlAdminAutoCircuitChange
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
    Friend WithEvents chkAutoCircuitChange As System.Windows.Forms.CheckBox
    Friend WithEvents chkSound As System.Windows.Forms.CheckBox
    Friend WithEvents txtCallTime As GUI.UserComponent.PsaInputText
    Friend WithEvents lblCallTime As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.chkAutoCircuitChange = New System.Windows.Forms.CheckBox()
        Me.chkSound = New System.Windows.Forms.CheckBox()
        Me.txtCallTime = New GUI.UserComponent.PsaInputText()
        Me.lblCallTime = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Location = New System.Drawing.Point(0, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(180, 18)
        Me.lblCaption.TabIndex = 0
        '
        'chkAutoCircuitChange
        '
        Me.chkAutoCircuitChange.Location = New System.Drawing.Point(184, 0)
        Me.chkAutoCircuitChange.Name = "chkAutoCircuitChange"
        Me.chkAutoCircuitChange.Size = New System.Drawing.Size(80, 22)
        Me.chkAutoCircuitChange.TabIndex = 1
        Me.chkAutoCircuitChange.Text = "Auto"
        '
        'chkSound
        '
        Me.chkSound.Location = New System.Drawing.Point(268, 0)
        Me.chkSound.Name = "chkSound"
        Me.chkSound.Size = New System.Drawing.Size(100, 22)
        Me.chkSound.TabIndex = 2
        Me.chkSound.Text = "Ring phone"
        '
        'txtCallTime
        '
        Me.txtCallTime.Location = New System.Drawing.Point(372, 0)
        Me.txtCallTime.Name = "txtCallTime"
        Me.txtCallTime.Size = New System.Drawing.Size(40, 20)
        Me.txtCallTime.TabIndex = 3
        '
        'lblCallTime
        '
        Me.lblCallTime.Location = New System.Drawing.Point(416, 3)
        Me.lblCallTime.Name = "lblCallTime"
        Me.lblCallTime.Size = New System.Drawing.Size(60, 18)
        Me.lblCallTime.TabIndex = 4
        Me.lblCallTime.Text = "sec."
        '
        'UCtlAdminAutoCircuitChange
        '
        Me.Controls.Add(Me.lblCallTime)
        Me.Controls.Add(Me.txtCallTime)
        Me.Controls.Add(Me.chkSound)
        Me.Controls.Add(Me.chkAutoCircuitChange)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "UCtlAdminAutoCircuitChange"
        Me.Size = New System.Drawing.Size(480, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
