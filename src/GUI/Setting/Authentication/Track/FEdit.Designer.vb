Namespace GUI.Setting.Authentication.Track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEdit
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTrackName_Acs As System.Windows.Forms.Label
    Friend WithEvents txtTrackName As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblTrackInfo_Acs As System.Windows.Forms.Label
    Friend WithEvents txtTrackInfo As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents chkEditTrackInfo_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblTrackPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents txtTrackPassword As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents chkEditTrackPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkBwPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorSend_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents ctlLimitSetting As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.UserControl.UCtlLimitSettingAll

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTrackName_Acs = New System.Windows.Forms.Label()
        Me.txtTrackName = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblTrackInfo_Acs = New System.Windows.Forms.Label()
        Me.txtTrackInfo = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.chkEditTrackInfo_Acs = New System.Windows.Forms.CheckBox()
        Me.lblTrackPassword_Acs = New System.Windows.Forms.Label()
        Me.txtTrackPassword = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.chkEditTrackPassword_Acs = New System.Windows.Forms.CheckBox()
        Me.chkColorPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.chkBwPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.chkColorSend_Acs = New System.Windows.Forms.CheckBox()
        Me.ctlLimitSetting = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.UserControl.UCtlLimitSettingAll()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.lnkHelp)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 362)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(592, 44)
        Me.pnlButtons.TabIndex = 12
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(360, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(11, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(117, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(472, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "Cancel"
        '
        'lblTrackName_Acs
        '
        Me.lblTrackName_Acs.Location = New System.Drawing.Point(12, 12)
        Me.lblTrackName_Acs.Name = "lblTrackName_Acs"
        Me.lblTrackName_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblTrackName_Acs.TabIndex = 0
        Me.lblTrackName_Acs.Text = "Account name:"
        Me.lblTrackName_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTrackName
        '
        Me.txtTrackName.Location = New System.Drawing.Point(168, 12)
        Me.txtTrackName.Name = "txtTrackName"
        Me.txtTrackName.Size = New System.Drawing.Size(240, 20)
        Me.txtTrackName.SupplementText = ""
        Me.txtTrackName.TabIndex = 1
        '
        'lblTrackInfo_Acs
        '
        Me.lblTrackInfo_Acs.Location = New System.Drawing.Point(12, 40)
        Me.lblTrackInfo_Acs.Name = "lblTrackInfo_Acs"
        Me.lblTrackInfo_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblTrackInfo_Acs.TabIndex = 2
        Me.lblTrackInfo_Acs.Text = "Account information:"
        Me.lblTrackInfo_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTrackInfo
        '
        Me.txtTrackInfo.Location = New System.Drawing.Point(168, 40)
        Me.txtTrackInfo.Name = "txtTrackInfo"
        Me.txtTrackInfo.Size = New System.Drawing.Size(240, 20)
        Me.txtTrackInfo.SupplementText = ""
        Me.txtTrackInfo.TabIndex = 3
        '
        'chkEditTrackInfo_Acs
        '
        Me.chkEditTrackInfo_Acs.Location = New System.Drawing.Point(416, 40)
        Me.chkEditTrackInfo_Acs.Name = "chkEditTrackInfo_Acs"
        Me.chkEditTrackInfo_Acs.Size = New System.Drawing.Size(160, 20)
        Me.chkEditTrackInfo_Acs.TabIndex = 4
        Me.chkEditTrackInfo_Acs.Text = "Change"
        '
        'lblTrackPassword_Acs
        '
        Me.lblTrackPassword_Acs.Location = New System.Drawing.Point(12, 68)
        Me.lblTrackPassword_Acs.Name = "lblTrackPassword_Acs"
        Me.lblTrackPassword_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblTrackPassword_Acs.TabIndex = 5
        Me.lblTrackPassword_Acs.Text = "Password:"
        Me.lblTrackPassword_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTrackPassword
        '
        Me.txtTrackPassword.Location = New System.Drawing.Point(168, 68)
        Me.txtTrackPassword.Name = "txtTrackPassword"
        Me.txtTrackPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtTrackPassword.SupplementText = ""
        Me.txtTrackPassword.TabIndex = 6
        '
        'chkEditTrackPassword_Acs
        '
        Me.chkEditTrackPassword_Acs.Location = New System.Drawing.Point(416, 68)
        Me.chkEditTrackPassword_Acs.Name = "chkEditTrackPassword_Acs"
        Me.chkEditTrackPassword_Acs.Size = New System.Drawing.Size(160, 20)
        Me.chkEditTrackPassword_Acs.TabIndex = 7
        Me.chkEditTrackPassword_Acs.Text = "Change"
        '
        'chkColorPrint_Acs
        '
        Me.chkColorPrint_Acs.Location = New System.Drawing.Point(12, 100)
        Me.chkColorPrint_Acs.Name = "chkColorPrint_Acs"
        Me.chkColorPrint_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkColorPrint_Acs.TabIndex = 8
        Me.chkColorPrint_Acs.Tag = "EnableColorPrint"
        Me.chkColorPrint_Acs.Text = "Colour print"
        '
        'chkBwPrint_Acs
        '
        Me.chkBwPrint_Acs.Location = New System.Drawing.Point(196, 100)
        Me.chkBwPrint_Acs.Name = "chkBwPrint_Acs"
        Me.chkBwPrint_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkBwPrint_Acs.TabIndex = 9
        Me.chkBwPrint_Acs.Tag = "EnableBwPrint"
        Me.chkBwPrint_Acs.Text = "B/W print"
        '
        'chkColorSend_Acs
        '
        Me.chkColorSend_Acs.Location = New System.Drawing.Point(380, 100)
        Me.chkColorSend_Acs.Name = "chkColorSend_Acs"
        Me.chkColorSend_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkColorSend_Acs.TabIndex = 10
        Me.chkColorSend_Acs.Tag = "EnableColorSend"
        Me.chkColorSend_Acs.Text = "Colour send"
        '
        'ctlLimitSetting
        '
        Me.ctlLimitSetting.Location = New System.Drawing.Point(12, 132)
        Me.ctlLimitSetting.Name = "ctlLimitSetting"
        Me.ctlLimitSetting.Size = New System.Drawing.Size(560, 128)
        Me.ctlLimitSetting.TabIndex = 11
        '
        'FEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(592, 406)
        Me.Controls.Add(Me.ctlLimitSetting)
        Me.Controls.Add(Me.chkColorSend_Acs)
        Me.Controls.Add(Me.chkBwPrint_Acs)
        Me.Controls.Add(Me.chkColorPrint_Acs)
        Me.Controls.Add(Me.chkEditTrackPassword_Acs)
        Me.Controls.Add(Me.txtTrackPassword)
        Me.Controls.Add(Me.lblTrackPassword_Acs)
        Me.Controls.Add(Me.chkEditTrackInfo_Acs)
        Me.Controls.Add(Me.txtTrackInfo)
        Me.Controls.Add(Me.lblTrackInfo_Acs)
        Me.Controls.Add(Me.txtTrackName)
        Me.Controls.Add(Me.lblTrackName_Acs)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "FEdit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Account"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
