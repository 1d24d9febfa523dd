Namespace GUI.Setting.Address.Group
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSelectMode
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpSendGroup As System.Windows.Forms.GroupBox
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctlSendGroup As bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl.UCtlSelectSendGroup
    Friend WithEvents grpTargetModel As System.Windows.Forms.GroupBox
    Friend WithEvents ctlTargetModel As bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl.UCtlTargetDevice

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpSendGroup = New System.Windows.Forms.GroupBox
        Me.ctlSendGroup = New bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl.UCtlSelectSendGroup
        Me.grpTargetModel = New System.Windows.Forms.GroupBox
        Me.ctlTargetModel = New bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Address.UserControl.UCtlTargetDevice
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpSendGroup.SuspendLayout()
        Me.grpTargetModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(20, 176)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 17
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(152, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 26)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(268, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "キャンセル"
        '
        'grpSendGroup
        '
        Me.grpSendGroup.Controls.Add(Me.ctlSendGroup)
        Me.grpSendGroup.Location = New System.Drawing.Point(16, 12)
        Me.grpSendGroup.Name = "grpSendGroup"
        Me.grpSendGroup.Size = New System.Drawing.Size(170, 148)
        Me.grpSendGroup.TabIndex = 18
        Me.grpSendGroup.TabStop = False
        Me.grpSendGroup.Text = "宛先系統"
        '
        'ctlSendGroup
        '
        Me.ctlSendGroup.FaxGroupEnabled = True
        Me.ctlSendGroup.Location = New System.Drawing.Point(20, 42)
        Me.ctlSendGroup.Name = "ctlSendGroup"
        Me.ctlSendGroup.ScanGroupEnabled = True
        Me.ctlSendGroup.Size = New System.Drawing.Size(140, 98)
        Me.ctlSendGroup.TabIndex = 0
        '
        'grpTargetModel
        '
        Me.grpTargetModel.Controls.Add(Me.ctlTargetModel)
        Me.grpTargetModel.Location = New System.Drawing.Point(206, 12)
        Me.grpTargetModel.Name = "grpTargetModel"
        Me.grpTargetModel.Size = New System.Drawing.Size(170, 148)
        Me.grpTargetModel.TabIndex = 19
        Me.grpTargetModel.TabStop = False
        Me.grpTargetModel.Text = "宛先系統"
        '
        'ctlTargetModel
        '
        Me.ctlTargetModel.ColorEnabled = True
        Me.ctlTargetModel.Location = New System.Drawing.Point(20, 42)
        Me.ctlTargetModel.MonoEnabled = True
        Me.ctlTargetModel.Name = "ctlTargetModel"
        Me.ctlTargetModel.Size = New System.Drawing.Size(140, 102)
        Me.ctlTargetModel.TabIndex = 0
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FSelectMode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(394, 208)
        Me.Controls.Add(Me.grpTargetModel)
        Me.Controls.Add(Me.grpSendGroup)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_addressGEdit.html#SelectAddressType")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FSelectMode"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "宛先系統の選択"
        Me.grpSendGroup.ResumeLayout(False)
        Me.grpTargetModel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
