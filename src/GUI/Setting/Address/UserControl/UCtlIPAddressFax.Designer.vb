Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlIPAddressFax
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
    Friend WithEvents txtHost As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents txtPortNumber As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblHost_Acs As System.Windows.Forms.Label
    Friend WithEvents lblPortNumber_Acs As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.txtHost = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.txtPortNumber = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblHost_Acs = New System.Windows.Forms.Label()
        Me.lblPortNumber_Acs = New System.Windows.Forms.Label()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.txtPortNumber)
        Me.grpSetting.Controls.Add(Me.lblPortNumber_Acs)
        Me.grpSetting.Controls.Add(Me.txtHost)
        Me.grpSetting.Controls.Add(Me.lblHost_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "IP address fax setting"
        '
        'lblHost_Acs
        '
        Me.lblHost_Acs.Location = New System.Drawing.Point(8, 24)
        Me.lblHost_Acs.Name = "lblHost_Acs"
        Me.lblHost_Acs.Size = New System.Drawing.Size(144, 20)
        Me.lblHost_Acs.TabIndex = 0
        Me.lblHost_Acs.Text = "Address:"
        Me.lblHost_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHost
        '
        Me.txtHost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHost.Location = New System.Drawing.Point(156, 24)
        Me.txtHost.MaxLength = 32767
        Me.txtHost.Name = "txtHost"
        Me.txtHost.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHost.Size = New System.Drawing.Size(404, 20)
        Me.txtHost.SupplementText = ""
        Me.txtHost.TabIndex = 1
        '
        'lblPortNumber_Acs
        '
        Me.lblPortNumber_Acs.Location = New System.Drawing.Point(8, 52)
        Me.lblPortNumber_Acs.Name = "lblPortNumber_Acs"
        Me.lblPortNumber_Acs.Size = New System.Drawing.Size(144, 20)
        Me.lblPortNumber_Acs.TabIndex = 2
        Me.lblPortNumber_Acs.Text = "Port number:"
        Me.lblPortNumber_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPortNumber
        '
        Me.txtPortNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPortNumber.Location = New System.Drawing.Point(156, 52)
        Me.txtPortNumber.MaxLength = 32767
        Me.txtPortNumber.Name = "txtPortNumber"
        Me.txtPortNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPortNumber.Size = New System.Drawing.Size(404, 20)
        Me.txtPortNumber.SupplementText = ""
        Me.txtPortNumber.TabIndex = 3
        '
        'UCtlIPAddressFax
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlIPAddressFax"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
