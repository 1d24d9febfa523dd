Namespace GUI.Setting.Authentication.User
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
    Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
    Friend WithEvents txtUserName As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents txtPassword As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents chkEditPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblAddress_Acs As System.Windows.Forms.Label
    Friend WithEvents txtAddress As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents chkEditAddress_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblTrackName_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbTrackName As System.Windows.Forms.ComboBox
    Friend WithEvents chkEditTrackName_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkBwPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorSend_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkCopy_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkScan_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkFaxSend_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkBox_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSend_Acs As System.Windows.Forms.CheckBox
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
        Me.lblUserName_Acs = New System.Windows.Forms.Label()
        Me.txtUserName = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblPassword_Acs = New System.Windows.Forms.Label()
        Me.txtPassword = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.chkEditPassword_Acs = New System.Windows.Forms.CheckBox()
        Me.lblAddress_Acs = New System.Windows.Forms.Label()
        Me.txtAddress = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.chkEditAddress_Acs = New System.Windows.Forms.CheckBox()
        Me.lblTrackName_Acs = New System.Windows.Forms.Label()
        Me.cmbTrackName = New System.Windows.Forms.ComboBox()
        Me.chkEditTrackName_Acs = New System.Windows.Forms.CheckBox()
        Me.chkColorPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.chkBwPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.chkColorSend_Acs = New System.Windows.Forms.CheckBox()
        Me.chkCopy_Acs = New System.Windows.Forms.CheckBox()
        Me.chkScan_Acs = New System.Windows.Forms.CheckBox()
        Me.chkFaxSend_Acs = New System.Windows.Forms.CheckBox()
        Me.chkBox_Acs = New System.Windows.Forms.CheckBox()
        Me.chkPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.chkPrintSend_Acs = New System.Windows.Forms.CheckBox()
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
        Me.pnlButtons.TabIndex = 21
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
        'lblUserName_Acs
        '
        Me.lblUserName_Acs.Location = New System.Drawing.Point(12, 12)
        Me.lblUserName_Acs.Name = "lblUserName_Acs"
        Me.lblUserName_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblUserName_Acs.TabIndex = 0
        Me.lblUserName_Acs.Text = "User name:"
        Me.lblUserName_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(168, 12)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtUserName.SupplementText = ""
        Me.txtUserName.TabIndex = 1
        '
        'lblPassword_Acs
        '
        Me.lblPassword_Acs.Location = New System.Drawing.Point(12, 40)
        Me.lblPassword_Acs.Name = "lblPassword_Acs"
        Me.lblPassword_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblPassword_Acs.TabIndex = 2
        Me.lblPassword_Acs.Text = "Password:"
        Me.lblPassword_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(168, 40)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtPassword.SupplementText = ""
        Me.txtPassword.TabIndex = 3
        '
        'chkEditPassword_Acs
        '
        Me.chkEditPassword_Acs.Location = New System.Drawing.Point(416, 40)
        Me.chkEditPassword_Acs.Name = "chkEditPassword_Acs"
        Me.chkEditPassword_Acs.Size = New System.Drawing.Size(160, 20)
        Me.chkEditPassword_Acs.TabIndex = 4
        Me.chkEditPassword_Acs.Text = "Change"
        '
        'lblAddress_Acs
        '
        Me.lblAddress_Acs.Location = New System.Drawing.Point(12, 68)
        Me.lblAddress_Acs.Name = "lblAddress_Acs"
        Me.lblAddress_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblAddress_Acs.TabIndex = 5
        Me.lblAddress_Acs.Text = "E-mail address:"
        Me.lblAddress_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(168, 68)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(240, 20)
        Me.txtAddress.SupplementText = ""
        Me.txtAddress.TabIndex = 6
        '
        'chkEditAddress_Acs
        '
        Me.chkEditAddress_Acs.Location = New System.Drawing.Point(416, 68)
        Me.chkEditAddress_Acs.Name = "chkEditAddress_Acs"
        Me.chkEditAddress_Acs.Size = New System.Drawing.Size(160, 20)
        Me.chkEditAddress_Acs.TabIndex = 7
        Me.chkEditAddress_Acs.Text = "Change"
        '
        'lblTrackName_Acs
        '
        Me.lblTrackName_Acs.Location = New System.Drawing.Point(12, 96)
        Me.lblTrackName_Acs.Name = "lblTrackName_Acs"
        Me.lblTrackName_Acs.Size = New System.Drawing.Size(150, 20)
        Me.lblTrackName_Acs.TabIndex = 8
        Me.lblTrackName_Acs.Text = "Account:"
        Me.lblTrackName_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTrackName
        '
        Me.cmbTrackName.Location = New System.Drawing.Point(168, 96)
        Me.cmbTrackName.Name = "cmbTrackName"
        Me.cmbTrackName.Size = New System.Drawing.Size(240, 20)
        Me.cmbTrackName.TabIndex = 9
        '
        'chkEditTrackName_Acs
        '
        Me.chkEditTrackName_Acs.Location = New System.Drawing.Point(416, 96)
        Me.chkEditTrackName_Acs.Name = "chkEditTrackName_Acs"
        Me.chkEditTrackName_Acs.Size = New System.Drawing.Size(160, 20)
        Me.chkEditTrackName_Acs.TabIndex = 10
        Me.chkEditTrackName_Acs.Text = "Change"
        '
        'chkColorPrint_Acs
        '
        Me.chkColorPrint_Acs.Location = New System.Drawing.Point(12, 128)
        Me.chkColorPrint_Acs.Name = "chkColorPrint_Acs"
        Me.chkColorPrint_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkColorPrint_Acs.TabIndex = 11
        Me.chkColorPrint_Acs.Tag = "EnableColorPrint"
        Me.chkColorPrint_Acs.Text = "Colour print"
        '
        'chkBwPrint_Acs
        '
        Me.chkBwPrint_Acs.Location = New System.Drawing.Point(196, 128)
        Me.chkBwPrint_Acs.Name = "chkBwPrint_Acs"
        Me.chkBwPrint_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkBwPrint_Acs.TabIndex = 12
        Me.chkBwPrint_Acs.Tag = "EnableBwPrint"
        Me.chkBwPrint_Acs.Text = "B/W print"
        '
        'chkColorSend_Acs
        '
        Me.chkColorSend_Acs.Location = New System.Drawing.Point(380, 128)
        Me.chkColorSend_Acs.Name = "chkColorSend_Acs"
        Me.chkColorSend_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkColorSend_Acs.TabIndex = 13
        Me.chkColorSend_Acs.Tag = "EnableColorSend"
        Me.chkColorSend_Acs.Text = "Colour send"
        '
        'chkCopy_Acs
        '
        Me.chkCopy_Acs.Location = New System.Drawing.Point(12, 152)
        Me.chkCopy_Acs.Name = "chkCopy_Acs"
        Me.chkCopy_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkCopy_Acs.TabIndex = 14
        Me.chkCopy_Acs.Tag = "EnableCopy"
        Me.chkCopy_Acs.Text = "Copy"
        '
        'chkScan_Acs
        '
        Me.chkScan_Acs.Location = New System.Drawing.Point(196, 152)
        Me.chkScan_Acs.Name = "chkScan_Acs"
        Me.chkScan_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkScan_Acs.TabIndex = 15
        Me.chkScan_Acs.Tag = "EnableScan"
        Me.chkScan_Acs.Text = "Scan"
        '
        'chkFaxSend_Acs
        '
        Me.chkFaxSend_Acs.Location = New System.Drawing.Point(380, 152)
        Me.chkFaxSend_Acs.Name = "chkFaxSend_Acs"
        Me.chkFaxSend_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkFaxSend_Acs.TabIndex = 16
        Me.chkFaxSend_Acs.Tag = "EnableFaxSend"
        Me.chkFaxSend_Acs.Text = "Fax send"
        '
        'chkBox_Acs
        '
        Me.chkBox_Acs.Location = New System.Drawing.Point(12, 176)
        Me.chkBox_Acs.Name = "chkBox_Acs"
        Me.chkBox_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkBox_Acs.TabIndex = 17
        Me.chkBox_Acs.Tag = "EnableBox"
        Me.chkBox_Acs.Text = "Box"
        '
        'chkPrint_Acs
        '
        Me.chkPrint_Acs.Location = New System.Drawing.Point(196, 176)
        Me.chkPrint_Acs.Name = "chkPrint_Acs"
        Me.chkPrint_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkPrint_Acs.TabIndex = 18
        Me.chkPrint_Acs.Tag = "EnablePrint"
        Me.chkPrint_Acs.Text = "Print"
        '
        'chkPrintSend_Acs
        '
        Me.chkPrintSend_Acs.Location = New System.Drawing.Point(380, 176)
        Me.chkPrintSend_Acs.Name = "chkPrintSend_Acs"
        Me.chkPrintSend_Acs.Size = New System.Drawing.Size(180, 20)
        Me.chkPrintSend_Acs.TabIndex = 19
        Me.chkPrintSend_Acs.Tag = "EnablePrintSend"
        Me.chkPrintSend_Acs.Text = "PC send"
        '
        'ctlLimitSetting
        '
        Me.ctlLimitSetting.Location = New System.Drawing.Point(12, 206)
        Me.ctlLimitSetting.Name = "ctlLimitSetting"
        Me.ctlLimitSetting.Size = New System.Drawing.Size(560, 128)
        Me.ctlLimitSetting.TabIndex = 20
        '
        'FEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(592, 406)
        Me.Controls.Add(Me.ctlLimitSetting)
        Me.Controls.Add(Me.chkPrintSend_Acs)
        Me.Controls.Add(Me.chkPrint_Acs)
        Me.Controls.Add(Me.chkBox_Acs)
        Me.Controls.Add(Me.chkFaxSend_Acs)
        Me.Controls.Add(Me.chkScan_Acs)
        Me.Controls.Add(Me.chkCopy_Acs)
        Me.Controls.Add(Me.chkColorSend_Acs)
        Me.Controls.Add(Me.chkBwPrint_Acs)
        Me.Controls.Add(Me.chkColorPrint_Acs)
        Me.Controls.Add(Me.chkEditTrackName_Acs)
        Me.Controls.Add(Me.cmbTrackName)
        Me.Controls.Add(Me.lblTrackName_Acs)
        Me.Controls.Add(Me.chkEditAddress_Acs)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress_Acs)
        Me.Controls.Add(Me.chkEditPassword_Acs)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword_Acs)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName_Acs)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "FEdit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "User"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
