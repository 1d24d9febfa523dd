Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlNoSetting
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
    Friend WithEvents lblNoSetting As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.lblNoSetting = New System.Windows.Forms.Label()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.lblNoSetting)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "Address setting"
        '
        'lblNoSetting
        '
        Me.lblNoSetting.Location = New System.Drawing.Point(8, 24)
        Me.lblNoSetting.Name = "lblNoSetting"
        Me.lblNoSetting.Size = New System.Drawing.Size(552, 20)
        Me.lblNoSetting.TabIndex = 0
        Me.lblNoSetting.Text = "This send mode has no address settings."
        Me.lblNoSetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UCtlNoSetting
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlNoSetting"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
