Namespace GUI.Setting.Authentication.Track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCounterClear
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
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents grpTarget As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSelectedItem_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllItem_Acs As System.Windows.Forms.RadioButton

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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.grpTarget = New System.Windows.Forms.GroupBox()
        Me.rdoSelectedItem_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoAllItem_Acs = New System.Windows.Forms.RadioButton()
        Me.pnlButtons.SuspendLayout()
        Me.grpTarget.SuspendLayout()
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
        Me.pnlButtons.Location = New System.Drawing.Point(0, 162)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(392, 44)
        Me.pnlButtons.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(160, 11)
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
        Me.btnCancel.Location = New System.Drawing.Point(272, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "Cancel"
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(368, 40)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "The counters of the target accounts are cleared when the device is written."
        '
        'grpTarget
        '
        Me.grpTarget.Controls.Add(Me.rdoSelectedItem_Acs)
        Me.grpTarget.Controls.Add(Me.rdoAllItem_Acs)
        Me.grpTarget.Location = New System.Drawing.Point(12, 60)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(368, 80)
        Me.grpTarget.TabIndex = 1
        Me.grpTarget.TabStop = False
        Me.grpTarget.Text = "Target"
        '
        'rdoSelectedItem_Acs
        '
        Me.rdoSelectedItem_Acs.Location = New System.Drawing.Point(12, 20)
        Me.rdoSelectedItem_Acs.Name = "rdoSelectedItem_Acs"
        Me.rdoSelectedItem_Acs.Size = New System.Drawing.Size(340, 20)
        Me.rdoSelectedItem_Acs.TabIndex = 0
        Me.rdoSelectedItem_Acs.Text = "Selected accounts"
        '
        'rdoAllItem_Acs
        '
        Me.rdoAllItem_Acs.Location = New System.Drawing.Point(12, 48)
        Me.rdoAllItem_Acs.Name = "rdoAllItem_Acs"
        Me.rdoAllItem_Acs.Size = New System.Drawing.Size(340, 20)
        Me.rdoAllItem_Acs.TabIndex = 1
        Me.rdoAllItem_Acs.Text = "All accounts"
        '
        'FCounterClear
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(392, 206)
        Me.Controls.Add(Me.grpTarget)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "FCounterClear"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Account counter clear"
        Me.pnlButtons.ResumeLayout(False)
        Me.grpTarget.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
