Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlEmail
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
    Friend WithEvents txtAddress As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblAddress_Acs As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.txtAddress = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblAddress_Acs = New System.Windows.Forms.Label()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.txtAddress)
        Me.grpSetting.Controls.Add(Me.lblAddress_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "E-mail setting"
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Location = New System.Drawing.Point(156, 24)
        Me.txtAddress.MaxLength = 32767
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAddress.Size = New System.Drawing.Size(404, 20)
        Me.txtAddress.SupplementText = ""
        Me.txtAddress.TabIndex = 1
        '
        'lblAddress_Acs
        '
        Me.lblAddress_Acs.Location = New System.Drawing.Point(8, 24)
        Me.lblAddress_Acs.Name = "lblAddress_Acs"
        Me.lblAddress_Acs.Size = New System.Drawing.Size(144, 20)
        Me.lblAddress_Acs.TabIndex = 0
        Me.lblAddress_Acs.Text = "E-mail address:"
        Me.lblAddress_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UCtlEmail
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlEmail"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
