Namespace GUI.Setting.Authentication.User
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCounterLimit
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
    Friend WithEvents grpTarget As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSelectedItem_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllItem_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents grpCalculation As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAddCounterValue_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAddOriginalLimitValue_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents chkTotal_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTotal As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotalRange As System.Windows.Forms.Label
    Friend WithEvents chkColor_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblColorRange As System.Windows.Forms.Label
    Friend WithEvents chkBw_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBw As System.Windows.Forms.ComboBox
    Friend WithEvents lblBwRange As System.Windows.Forms.Label
    Friend WithEvents chkSettingOffToOn_Acs As System.Windows.Forms.CheckBox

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
        Me.grpTarget = New System.Windows.Forms.GroupBox()
        Me.rdoSelectedItem_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoAllItem_Acs = New System.Windows.Forms.RadioButton()
        Me.grpCalculation = New System.Windows.Forms.GroupBox()
        Me.rdoAddCounterValue_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoAddOriginalLimitValue_Acs = New System.Windows.Forms.RadioButton()
        Me.chkTotal_Acs = New System.Windows.Forms.CheckBox()
        Me.cmbTotal = New System.Windows.Forms.ComboBox()
        Me.lblTotalRange = New System.Windows.Forms.Label()
        Me.chkColor_Acs = New System.Windows.Forms.CheckBox()
        Me.cmbColor = New System.Windows.Forms.ComboBox()
        Me.lblColorRange = New System.Windows.Forms.Label()
        Me.chkBw_Acs = New System.Windows.Forms.CheckBox()
        Me.cmbBw = New System.Windows.Forms.ComboBox()
        Me.lblBwRange = New System.Windows.Forms.Label()
        Me.chkSettingOffToOn_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlButtons.SuspendLayout()
        Me.grpTarget.SuspendLayout()
        Me.grpCalculation.SuspendLayout()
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
        'grpTarget
        '
        Me.grpTarget.Controls.Add(Me.rdoSelectedItem_Acs)
        Me.grpTarget.Controls.Add(Me.rdoAllItem_Acs)
        Me.grpTarget.Location = New System.Drawing.Point(12, 8)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(450, 48)
        Me.grpTarget.TabIndex = 0
        Me.grpTarget.TabStop = False
        Me.grpTarget.Text = "Target"
        '
        'rdoSelectedItem_Acs
        '
        Me.rdoSelectedItem_Acs.Location = New System.Drawing.Point(12, 18)
        Me.rdoSelectedItem_Acs.Name = "rdoSelectedItem_Acs"
        Me.rdoSelectedItem_Acs.Size = New System.Drawing.Size(210, 20)
        Me.rdoSelectedItem_Acs.TabIndex = 0
        Me.rdoSelectedItem_Acs.Text = "Selected users"
        '
        'rdoAllItem_Acs
        '
        Me.rdoAllItem_Acs.Location = New System.Drawing.Point(228, 18)
        Me.rdoAllItem_Acs.Name = "rdoAllItem_Acs"
        Me.rdoAllItem_Acs.Size = New System.Drawing.Size(210, 20)
        Me.rdoAllItem_Acs.TabIndex = 1
        Me.rdoAllItem_Acs.Text = "All users"
        '
        'grpCalculation
        '
        Me.grpCalculation.Controls.Add(Me.rdoAddCounterValue_Acs)
        Me.grpCalculation.Controls.Add(Me.rdoAddOriginalLimitValue_Acs)
        Me.grpCalculation.Location = New System.Drawing.Point(12, 60)
        Me.grpCalculation.Name = "grpCalculation"
        Me.grpCalculation.Size = New System.Drawing.Size(450, 72)
        Me.grpCalculation.TabIndex = 1
        Me.grpCalculation.TabStop = False
        Me.grpCalculation.Text = "New limit"
        '
        'rdoAddCounterValue_Acs
        '
        Me.rdoAddCounterValue_Acs.Location = New System.Drawing.Point(12, 18)
        Me.rdoAddCounterValue_Acs.Name = "rdoAddCounterValue_Acs"
        Me.rdoAddCounterValue_Acs.Size = New System.Drawing.Size(420, 20)
        Me.rdoAddCounterValue_Acs.TabIndex = 0
        Me.rdoAddCounterValue_Acs.Text = "Counter value + value entered"
        '
        'rdoAddOriginalLimitValue_Acs
        '
        Me.rdoAddOriginalLimitValue_Acs.Location = New System.Drawing.Point(12, 42)
        Me.rdoAddOriginalLimitValue_Acs.Name = "rdoAddOriginalLimitValue_Acs"
        Me.rdoAddOriginalLimitValue_Acs.Size = New System.Drawing.Size(420, 20)
        Me.rdoAddOriginalLimitValue_Acs.TabIndex = 1
        Me.rdoAddOriginalLimitValue_Acs.Text = "Current limit + value entered"
        '
        'chkTotal_Acs
        '
        Me.chkTotal_Acs.Location = New System.Drawing.Point(12, 144)
        Me.chkTotal_Acs.Name = "chkTotal_Acs"
        Me.chkTotal_Acs.Size = New System.Drawing.Size(112, 20)
        Me.chkTotal_Acs.TabIndex = 2
        Me.chkTotal_Acs.Text = "Total"
        '
        'cmbTotal
        '
        Me.cmbTotal.Location = New System.Drawing.Point(130, 144)
        Me.cmbTotal.Name = "cmbTotal"
        Me.cmbTotal.Size = New System.Drawing.Size(100, 20)
        Me.cmbTotal.TabIndex = 3
        '
        'lblTotalRange
        '
        Me.lblTotalRange.Location = New System.Drawing.Point(236, 144)
        Me.lblTotalRange.Name = "lblTotalRange"
        Me.lblTotalRange.Size = New System.Drawing.Size(120, 20)
        Me.lblTotalRange.TabIndex = 4
        Me.lblTotalRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkColor_Acs
        '
        Me.chkColor_Acs.Location = New System.Drawing.Point(12, 172)
        Me.chkColor_Acs.Name = "chkColor_Acs"
        Me.chkColor_Acs.Size = New System.Drawing.Size(112, 20)
        Me.chkColor_Acs.TabIndex = 5
        Me.chkColor_Acs.Text = "Colour"
        '
        'cmbColor
        '
        Me.cmbColor.Location = New System.Drawing.Point(130, 172)
        Me.cmbColor.Name = "cmbColor"
        Me.cmbColor.Size = New System.Drawing.Size(100, 20)
        Me.cmbColor.TabIndex = 6
        '
        'lblColorRange
        '
        Me.lblColorRange.Location = New System.Drawing.Point(236, 172)
        Me.lblColorRange.Name = "lblColorRange"
        Me.lblColorRange.Size = New System.Drawing.Size(120, 20)
        Me.lblColorRange.TabIndex = 7
        Me.lblColorRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBw_Acs
        '
        Me.chkBw_Acs.Location = New System.Drawing.Point(12, 200)
        Me.chkBw_Acs.Name = "chkBw_Acs"
        Me.chkBw_Acs.Size = New System.Drawing.Size(112, 20)
        Me.chkBw_Acs.TabIndex = 8
        Me.chkBw_Acs.Text = "Black"
        '
        'cmbBw
        '
        Me.cmbBw.Location = New System.Drawing.Point(130, 200)
        Me.cmbBw.Name = "cmbBw"
        Me.cmbBw.Size = New System.Drawing.Size(100, 20)
        Me.cmbBw.TabIndex = 9
        '
        'lblBwRange
        '
        Me.lblBwRange.Location = New System.Drawing.Point(236, 200)
        Me.lblBwRange.Name = "lblBwRange"
        Me.lblBwRange.Size = New System.Drawing.Size(120, 20)
        Me.lblBwRange.TabIndex = 10
        Me.lblBwRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSettingOffToOn_Acs
        '
        Me.chkSettingOffToOn_Acs.Location = New System.Drawing.Point(12, 232)
        Me.chkSettingOffToOn_Acs.Name = "chkSettingOffToOn_Acs"
        Me.chkSettingOffToOn_Acs.Size = New System.Drawing.Size(450, 20)
        Me.chkSettingOffToOn_Acs.TabIndex = 11
        Me.chkSettingOffToOn_Acs.Text = "Also set the limits of users that have none"
        '
        'FCounterLimit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(472, 326)
        Me.Controls.Add(Me.chkSettingOffToOn_Acs)
        Me.Controls.Add(Me.lblBwRange)
        Me.Controls.Add(Me.cmbBw)
        Me.Controls.Add(Me.chkBw_Acs)
        Me.Controls.Add(Me.lblColorRange)
        Me.Controls.Add(Me.cmbColor)
        Me.Controls.Add(Me.chkColor_Acs)
        Me.Controls.Add(Me.lblTotalRange)
        Me.Controls.Add(Me.cmbTotal)
        Me.Controls.Add(Me.chkTotal_Acs)
        Me.Controls.Add(Me.grpCalculation)
        Me.Controls.Add(Me.grpTarget)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "FCounterLimit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "User limit setting"
        Me.pnlButtons.ResumeLayout(False)
        Me.grpTarget.ResumeLayout(False)
        Me.grpCalculation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
