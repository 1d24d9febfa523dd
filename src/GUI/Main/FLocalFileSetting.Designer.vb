Namespace GUI.Main
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLocalFileSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlButtons_No As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents grpFaxTypeSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSipFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIPAddressFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoSetting_Acs As System.Windows.Forms.RadioButton
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlButtons_No = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.grpFaxTypeSelect = New System.Windows.Forms.GroupBox()
        Me.rdoSipFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoIPAddressFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoNoSetting_Acs = New System.Windows.Forms.RadioButton()
        Me.pnlButtons_No.SuspendLayout()
        Me.grpFaxTypeSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons_No
        '
        Me.pnlButtons_No.Controls.Add(Me.lnkHelp)
        Me.pnlButtons_No.Controls.Add(Me.btnOK)
        Me.pnlButtons_No.Controls.Add(Me.btnCancel)
        Me.pnlButtons_No.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons_No.Location = New System.Drawing.Point(0, 289)
        Me.pnlButtons_No.Name = "pnlButtons_No"
        Me.pnlButtons_No.Size = New System.Drawing.Size(472, 44)
        Me.pnlButtons_No.TabIndex = 3
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(240, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(356, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "Cancel"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(8, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(456, 48)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Select the network fax type of the new local file."
        '
        'grpFaxTypeSelect
        '
        Me.grpFaxTypeSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFaxTypeSelect.Controls.Add(Me.rdoSipFax_Acs)
        Me.grpFaxTypeSelect.Controls.Add(Me.rdoIPAddressFax_Acs)
        Me.grpFaxTypeSelect.Controls.Add(Me.rdoNoSetting_Acs)
        Me.grpFaxTypeSelect.Location = New System.Drawing.Point(16, 60)
        Me.grpFaxTypeSelect.Name = "grpFaxTypeSelect"
        Me.grpFaxTypeSelect.Size = New System.Drawing.Size(448, 130)
        Me.grpFaxTypeSelect.TabIndex = 5
        Me.grpFaxTypeSelect.TabStop = False
        Me.grpFaxTypeSelect.Text = "Network fax type"
        '
        'rdoSipFax_Acs
        '
        Me.rdoSipFax_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoSipFax_Acs.Location = New System.Drawing.Point(8, 22)
        Me.rdoSipFax_Acs.Name = "rdoSipFax_Acs"
        Me.rdoSipFax_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoSipFax_Acs.TabIndex = 0
        Me.rdoSipFax_Acs.Text = "SIP fax"
        '
        'rdoIPAddressFax_Acs
        '
        Me.rdoIPAddressFax_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoIPAddressFax_Acs.Location = New System.Drawing.Point(8, 58)
        Me.rdoIPAddressFax_Acs.Name = "rdoIPAddressFax_Acs"
        Me.rdoIPAddressFax_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoIPAddressFax_Acs.TabIndex = 1
        Me.rdoIPAddressFax_Acs.Text = "IP address fax"
        '
        'rdoNoSetting_Acs
        '
        Me.rdoNoSetting_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoNoSetting_Acs.Location = New System.Drawing.Point(8, 94)
        Me.rdoNoSetting_Acs.Name = "rdoNoSetting_Acs"
        Me.rdoNoSetting_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoNoSetting_Acs.TabIndex = 2
        Me.rdoNoSetting_Acs.Text = "None"
        '
        'FLocalFileSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 333)
        Me.Controls.Add(Me.grpFaxTypeSelect)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.pnlButtons_No)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FLocalFileSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Local file setting"
        Me.pnlButtons_No.ResumeLayout(False)
        Me.grpFaxTypeSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
