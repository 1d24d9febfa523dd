Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlSipFax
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
    Friend WithEvents txtPhoneNumber As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblPhoneNumber_Acs As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.txtPhoneNumber = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblPhoneNumber_Acs = New System.Windows.Forms.Label()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.txtPhoneNumber)
        Me.grpSetting.Controls.Add(Me.lblPhoneNumber_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "SIPファクス設定"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneNumber.Location = New System.Drawing.Point(156, 24)
        Me.txtPhoneNumber.MaxLength = 32767
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPhoneNumber.Size = New System.Drawing.Size(404, 20)
        Me.txtPhoneNumber.SupplementText = "Label1"
        Me.txtPhoneNumber.TabIndex = 1
        '
        'lblPhoneNumber_Acs
        '
        Me.lblPhoneNumber_Acs.Location = New System.Drawing.Point(8, 24)
        Me.lblPhoneNumber_Acs.Name = "lblPhoneNumber_Acs"
        Me.lblPhoneNumber_Acs.Size = New System.Drawing.Size(144, 68)
        Me.lblPhoneNumber_Acs.TabIndex = 0
        Me.lblPhoneNumber_Acs.Text = "ファクス番号:"
        '
        'UCtlSipFax
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlSipFax"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
