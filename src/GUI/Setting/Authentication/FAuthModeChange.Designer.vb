Namespace GUI.Setting.Authentication
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAuthModeChange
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
    Friend WithEvents lblAuthMode_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbAuthMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblAuthType_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbAuthType As System.Windows.Forms.ComboBox
    Friend WithEvents lblServerType_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbServerType As System.Windows.Forms.ComboBox
    Friend WithEvents lblLimitAction_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbLimitAction As System.Windows.Forms.ComboBox
    Friend WithEvents chkListOn_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublicUser_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAuthPrint_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblAssignedAuthUser_Acs As System.Windows.Forms.Label
    Friend WithEvents txtAssignedAuthUser As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblMaxEntry As System.Windows.Forms.Label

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
        Me.lblAuthMode_Acs = New System.Windows.Forms.Label()
        Me.cmbAuthMode = New System.Windows.Forms.ComboBox()
        Me.lblAuthType_Acs = New System.Windows.Forms.Label()
        Me.cmbAuthType = New System.Windows.Forms.ComboBox()
        Me.lblServerType_Acs = New System.Windows.Forms.Label()
        Me.cmbServerType = New System.Windows.Forms.ComboBox()
        Me.lblLimitAction_Acs = New System.Windows.Forms.Label()
        Me.cmbLimitAction = New System.Windows.Forms.ComboBox()
        Me.chkListOn_Acs = New System.Windows.Forms.CheckBox()
        Me.chkPublicUser_Acs = New System.Windows.Forms.CheckBox()
        Me.chkNoAuthPrint_Acs = New System.Windows.Forms.CheckBox()
        Me.lblAssignedAuthUser_Acs = New System.Windows.Forms.Label()
        Me.txtAssignedAuthUser = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblMaxEntry = New System.Windows.Forms.Label()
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
        Me.pnlButtons.Location = New System.Drawing.Point(0, 282)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(472, 44)
        Me.pnlButtons.TabIndex = 20
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(240, 11)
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
        Me.btnCancel.Location = New System.Drawing.Point(352, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "Cancel"
        '
        'lblAuthMode_Acs
        '
        Me.lblAuthMode_Acs.Location = New System.Drawing.Point(12, 12)
        Me.lblAuthMode_Acs.Name = "lblAuthMode_Acs"
        Me.lblAuthMode_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblAuthMode_Acs.TabIndex = 0
        Me.lblAuthMode_Acs.Text = "Authentication mode:"
        Me.lblAuthMode_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAuthMode
        '
        Me.cmbAuthMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthMode.Location = New System.Drawing.Point(176, 12)
        Me.cmbAuthMode.Name = "cmbAuthMode"
        Me.cmbAuthMode.Size = New System.Drawing.Size(280, 20)
        Me.cmbAuthMode.TabIndex = 1
        '
        'lblAuthType_Acs
        '
        Me.lblAuthType_Acs.Location = New System.Drawing.Point(12, 40)
        Me.lblAuthType_Acs.Name = "lblAuthType_Acs"
        Me.lblAuthType_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblAuthType_Acs.TabIndex = 2
        Me.lblAuthType_Acs.Text = "Authentication type:"
        Me.lblAuthType_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAuthType
        '
        Me.cmbAuthType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthType.Location = New System.Drawing.Point(176, 40)
        Me.cmbAuthType.Name = "cmbAuthType"
        Me.cmbAuthType.Size = New System.Drawing.Size(280, 20)
        Me.cmbAuthType.TabIndex = 3
        '
        'lblServerType_Acs
        '
        Me.lblServerType_Acs.Location = New System.Drawing.Point(12, 68)
        Me.lblServerType_Acs.Name = "lblServerType_Acs"
        Me.lblServerType_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblServerType_Acs.TabIndex = 4
        Me.lblServerType_Acs.Text = "Server type:"
        Me.lblServerType_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbServerType
        '
        Me.cmbServerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServerType.Location = New System.Drawing.Point(176, 68)
        Me.cmbServerType.Name = "cmbServerType"
        Me.cmbServerType.Size = New System.Drawing.Size(280, 20)
        Me.cmbServerType.TabIndex = 5
        '
        'lblLimitAction_Acs
        '
        Me.lblLimitAction_Acs.Location = New System.Drawing.Point(12, 96)
        Me.lblLimitAction_Acs.Name = "lblLimitAction_Acs"
        Me.lblLimitAction_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblLimitAction_Acs.TabIndex = 6
        Me.lblLimitAction_Acs.Text = "At the limit:"
        Me.lblLimitAction_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbLimitAction
        '
        Me.cmbLimitAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimitAction.Location = New System.Drawing.Point(176, 96)
        Me.cmbLimitAction.Name = "cmbLimitAction"
        Me.cmbLimitAction.Size = New System.Drawing.Size(280, 20)
        Me.cmbLimitAction.TabIndex = 7
        '
        'chkListOn_Acs
        '
        Me.chkListOn_Acs.Location = New System.Drawing.Point(12, 128)
        Me.chkListOn_Acs.Name = "chkListOn_Acs"
        Me.chkListOn_Acs.Size = New System.Drawing.Size(444, 20)
        Me.chkListOn_Acs.TabIndex = 8
        Me.chkListOn_Acs.Text = "Show the user list on the panel"
        '
        'chkPublicUser_Acs
        '
        Me.chkPublicUser_Acs.Location = New System.Drawing.Point(12, 152)
        Me.chkPublicUser_Acs.Name = "chkPublicUser_Acs"
        Me.chkPublicUser_Acs.Size = New System.Drawing.Size(444, 20)
        Me.chkPublicUser_Acs.TabIndex = 9
        Me.chkPublicUser_Acs.Text = "Allow the public user"
        '
        'chkNoAuthPrint_Acs
        '
        Me.chkNoAuthPrint_Acs.Location = New System.Drawing.Point(12, 176)
        Me.chkNoAuthPrint_Acs.Name = "chkNoAuthPrint_Acs"
        Me.chkNoAuthPrint_Acs.Size = New System.Drawing.Size(444, 20)
        Me.chkNoAuthPrint_Acs.TabIndex = 10
        Me.chkNoAuthPrint_Acs.Text = "Accept print jobs without authentication"
        '
        'lblAssignedAuthUser_Acs
        '
        Me.lblAssignedAuthUser_Acs.Location = New System.Drawing.Point(12, 208)
        Me.lblAssignedAuthUser_Acs.Name = "lblAssignedAuthUser_Acs"
        Me.lblAssignedAuthUser_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblAssignedAuthUser_Acs.TabIndex = 11
        Me.lblAssignedAuthUser_Acs.Text = "Entries for users:"
        Me.lblAssignedAuthUser_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAssignedAuthUser
        '
        Me.txtAssignedAuthUser.Location = New System.Drawing.Point(176, 208)
        Me.txtAssignedAuthUser.Name = "txtAssignedAuthUser"
        Me.txtAssignedAuthUser.Size = New System.Drawing.Size(80, 20)
        Me.txtAssignedAuthUser.SupplementText = ""
        Me.txtAssignedAuthUser.TabIndex = 12
        '
        'lblMaxEntry
        '
        Me.lblMaxEntry.Location = New System.Drawing.Point(262, 208)
        Me.lblMaxEntry.Name = "lblMaxEntry"
        Me.lblMaxEntry.Size = New System.Drawing.Size(120, 20)
        Me.lblMaxEntry.TabIndex = 13
        Me.lblMaxEntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FAuthModeChange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(472, 326)
        Me.Controls.Add(Me.lblMaxEntry)
        Me.Controls.Add(Me.txtAssignedAuthUser)
        Me.Controls.Add(Me.lblAssignedAuthUser_Acs)
        Me.Controls.Add(Me.chkNoAuthPrint_Acs)
        Me.Controls.Add(Me.chkPublicUser_Acs)
        Me.Controls.Add(Me.chkListOn_Acs)
        Me.Controls.Add(Me.cmbLimitAction)
        Me.Controls.Add(Me.lblLimitAction_Acs)
        Me.Controls.Add(Me.cmbServerType)
        Me.Controls.Add(Me.lblServerType_Acs)
        Me.Controls.Add(Me.cmbAuthType)
        Me.Controls.Add(Me.lblAuthType_Acs)
        Me.Controls.Add(Me.cmbAuthMode)
        Me.Controls.Add(Me.lblAuthMode_Acs)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "FAuthModeChange"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Authentication mode"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
