Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailBookCopy
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkEnabled_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents rdoLeftBind_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRightBind_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblCenter_Acs As System.Windows.Forms.Label
    Friend WithEvents ctlCenter As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkEnabled_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlSetting = New System.Windows.Forms.Panel()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.rdoLeftBind_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoRightBind_Acs = New System.Windows.Forms.RadioButton()
        Me.lblCenter_Acs = New System.Windows.Forms.Label()
        Me.ctlCenter = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnabled_Acs
        '
        Me.chkEnabled_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkEnabled_Acs.Name = "chkEnabled_Acs"
        Me.chkEnabled_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkEnabled_Acs.TabIndex = 0
        '
        'pnlSetting
        '
        Me.pnlSetting.Controls.Add(Me.lblUnit)
        Me.pnlSetting.Controls.Add(Me.ctlCenter)
        Me.pnlSetting.Controls.Add(Me.lblCenter_Acs)
        Me.pnlSetting.Controls.Add(Me.rdoRightBind_Acs)
        Me.pnlSetting.Controls.Add(Me.rdoLeftBind_Acs)
        Me.pnlSetting.Controls.Add(Me.cmbType)
        Me.pnlSetting.Location = New System.Drawing.Point(8, 32)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(400, 84)
        Me.pnlSetting.TabIndex = 1
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(20, 0)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(220, 21)
        Me.cmbType.TabIndex = 0
        '
        'rdoLeftBind_Acs
        '
        Me.rdoLeftBind_Acs.Location = New System.Drawing.Point(20, 28)
        Me.rdoLeftBind_Acs.Name = "rdoLeftBind_Acs"
        Me.rdoLeftBind_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoLeftBind_Acs.TabIndex = 1
        Me.rdoLeftBind_Acs.Text = "Left binding"
        '
        'rdoRightBind_Acs
        '
        Me.rdoRightBind_Acs.Location = New System.Drawing.Point(204, 28)
        Me.rdoRightBind_Acs.Name = "rdoRightBind_Acs"
        Me.rdoRightBind_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoRightBind_Acs.TabIndex = 2
        Me.rdoRightBind_Acs.Text = "Right binding"
        '
        'lblCenter_Acs
        '
        Me.lblCenter_Acs.Location = New System.Drawing.Point(20, 56)
        Me.lblCenter_Acs.Name = "lblCenter_Acs"
        Me.lblCenter_Acs.Size = New System.Drawing.Size(160, 20)
        Me.lblCenter_Acs.TabIndex = 3
        Me.lblCenter_Acs.Text = "Centre erase:"
        Me.lblCenter_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlCenter
        '
        Me.ctlCenter.Location = New System.Drawing.Point(184, 56)
        Me.ctlCenter.Name = "ctlCenter"
        Me.ctlCenter.Size = New System.Drawing.Size(56, 20)
        Me.ctlCenter.SupplementText = ""
        Me.ctlCenter.TabIndex = 4
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(244, 56)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(40, 20)
        Me.lblUnit.TabIndex = 5
        Me.lblUnit.Text = "mm"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 124)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailBookCopy
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.pnlSetting)
        Me.Controls.Add(Me.chkEnabled_Acs)
        Me.Name = "UCtlDetailBookCopy"
        Me.Size = New System.Drawing.Size(420, 168)
        Me.pnlSetting.ResumeLayout(False)
        Me.pnlSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
