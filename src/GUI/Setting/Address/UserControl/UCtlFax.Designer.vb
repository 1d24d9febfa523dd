Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlFax
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumber As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblNumber_Acs As System.Windows.Forms.Label
    Friend WithEvents chkG3_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkComm_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheck_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents grpV34 As System.Windows.Forms.GroupBox
    Friend WithEvents grpECM As System.Windows.Forms.GroupBox
    Friend WithEvents rdoV34_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoV34Off_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoECM_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoECMOff_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblCommLine_Acs As System.Windows.Forms.Label
    Friend WithEvents cmbCommLine As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.txtNumber = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblNumber_Acs = New System.Windows.Forms.Label()
        Me.chkG3_Acs = New System.Windows.Forms.CheckBox()
        Me.chkComm_Acs = New System.Windows.Forms.CheckBox()
        Me.chkCheck_Acs = New System.Windows.Forms.CheckBox()
        Me.grpV34 = New System.Windows.Forms.GroupBox()
        Me.grpECM = New System.Windows.Forms.GroupBox()
        Me.rdoV34_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoV34Off_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoECM_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoECMOff_Acs = New System.Windows.Forms.RadioButton()
        Me.lblCommLine_Acs = New System.Windows.Forms.Label()
        Me.cmbCommLine = New System.Windows.Forms.ComboBox()
        Me.grpV34.SuspendLayout()
        Me.grpECM.SuspendLayout()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.cmbCommLine)
        Me.grpSetting.Controls.Add(Me.lblCommLine_Acs)
        Me.grpSetting.Controls.Add(Me.chkCheck_Acs)
        Me.grpSetting.Controls.Add(Me.chkComm_Acs)
        Me.grpSetting.Controls.Add(Me.grpECM)
        Me.grpSetting.Controls.Add(Me.grpV34)
        Me.grpSetting.Controls.Add(Me.chkG3_Acs)
        Me.grpSetting.Controls.Add(Me.txtNumber)
        Me.grpSetting.Controls.Add(Me.lblNumber_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "Fax setting"
        '
        'lblNumber_Acs
        '
        Me.lblNumber_Acs.Location = New System.Drawing.Point(8, 24)
        Me.lblNumber_Acs.Name = "lblNumber_Acs"
        Me.lblNumber_Acs.Size = New System.Drawing.Size(144, 20)
        Me.lblNumber_Acs.TabIndex = 0
        Me.lblNumber_Acs.Text = "Fax number:"
        Me.lblNumber_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.Location = New System.Drawing.Point(156, 24)
        Me.txtNumber.MaxLength = 32767
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumber.Size = New System.Drawing.Size(404, 20)
        Me.txtNumber.SupplementText = ""
        Me.txtNumber.TabIndex = 1
        '
        'chkG3_Acs
        '
        Me.chkG3_Acs.Location = New System.Drawing.Point(156, 52)
        Me.chkG3_Acs.Name = "chkG3_Acs"
        Me.chkG3_Acs.Size = New System.Drawing.Size(400, 20)
        Me.chkG3_Acs.TabIndex = 2
        Me.chkG3_Acs.Text = "Fax capability (G3)"
        '
        'grpV34
        '
        Me.grpV34.Controls.Add(Me.rdoV34Off_Acs)
        Me.grpV34.Controls.Add(Me.rdoV34_Acs)
        Me.grpV34.Location = New System.Drawing.Point(156, 76)
        Me.grpV34.Name = "grpV34"
        Me.grpV34.Size = New System.Drawing.Size(190, 44)
        Me.grpV34.TabIndex = 3
        Me.grpV34.TabStop = False
        Me.grpV34.Text = "V.34"
        '
        'rdoV34_Acs
        '
        Me.rdoV34_Acs.Location = New System.Drawing.Point(8, 16)
        Me.rdoV34_Acs.Name = "rdoV34_Acs"
        Me.rdoV34_Acs.Size = New System.Drawing.Size(80, 20)
        Me.rdoV34_Acs.TabIndex = 0
        Me.rdoV34_Acs.Text = "On"
        '
        'rdoV34Off_Acs
        '
        Me.rdoV34Off_Acs.Location = New System.Drawing.Point(96, 16)
        Me.rdoV34Off_Acs.Name = "rdoV34Off_Acs"
        Me.rdoV34Off_Acs.Size = New System.Drawing.Size(80, 20)
        Me.rdoV34Off_Acs.TabIndex = 1
        Me.rdoV34Off_Acs.Text = "Off"
        '
        'grpECM
        '
        Me.grpECM.Controls.Add(Me.rdoECMOff_Acs)
        Me.grpECM.Controls.Add(Me.rdoECM_Acs)
        Me.grpECM.Location = New System.Drawing.Point(356, 76)
        Me.grpECM.Name = "grpECM"
        Me.grpECM.Size = New System.Drawing.Size(190, 44)
        Me.grpECM.TabIndex = 4
        Me.grpECM.TabStop = False
        Me.grpECM.Text = "ECM"
        '
        'rdoECM_Acs
        '
        Me.rdoECM_Acs.Location = New System.Drawing.Point(8, 16)
        Me.rdoECM_Acs.Name = "rdoECM_Acs"
        Me.rdoECM_Acs.Size = New System.Drawing.Size(80, 20)
        Me.rdoECM_Acs.TabIndex = 0
        Me.rdoECM_Acs.Text = "On"
        '
        'rdoECMOff_Acs
        '
        Me.rdoECMOff_Acs.Location = New System.Drawing.Point(96, 16)
        Me.rdoECMOff_Acs.Name = "rdoECMOff_Acs"
        Me.rdoECMOff_Acs.Size = New System.Drawing.Size(80, 20)
        Me.rdoECMOff_Acs.TabIndex = 1
        Me.rdoECMOff_Acs.Text = "Off"
        '
        'chkComm_Acs
        '
        Me.chkComm_Acs.Location = New System.Drawing.Point(156, 128)
        Me.chkComm_Acs.Name = "chkComm_Acs"
        Me.chkComm_Acs.Size = New System.Drawing.Size(190, 20)
        Me.chkComm_Acs.TabIndex = 5
        Me.chkComm_Acs.Text = "Overseas communication"
        '
        'chkCheck_Acs
        '
        Me.chkCheck_Acs.Location = New System.Drawing.Point(356, 128)
        Me.chkCheck_Acs.Name = "chkCheck_Acs"
        Me.chkCheck_Acs.Size = New System.Drawing.Size(190, 20)
        Me.chkCheck_Acs.TabIndex = 6
        Me.chkCheck_Acs.Text = "Check destination"
        '
        'lblCommLine_Acs
        '
        Me.lblCommLine_Acs.Location = New System.Drawing.Point(8, 156)
        Me.lblCommLine_Acs.Name = "lblCommLine_Acs"
        Me.lblCommLine_Acs.Size = New System.Drawing.Size(144, 20)
        Me.lblCommLine_Acs.TabIndex = 7
        Me.lblCommLine_Acs.Text = "Line:"
        Me.lblCommLine_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCommLine
        '
        Me.cmbCommLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommLine.Location = New System.Drawing.Point(156, 156)
        Me.cmbCommLine.Name = "cmbCommLine"
        Me.cmbCommLine.Size = New System.Drawing.Size(190, 20)
        Me.cmbCommLine.TabIndex = 8
        '
        'UCtlFax
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlFax"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpV34.ResumeLayout(False)
        Me.grpECM.ResumeLayout(False)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
