Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailOrientation
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rdoTop_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBottom_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLeft_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRight_Acs As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoTop_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoBottom_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoLeft_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoRight_Acs = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rdoTop_Acs
        '
        Me.rdoTop_Acs.Location = New System.Drawing.Point(8, 8)
        Me.rdoTop_Acs.Name = "rdoTop_Acs"
        Me.rdoTop_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoTop_Acs.TabIndex = 0
        Me.rdoTop_Acs.Text = "Top"
        '
        'rdoBottom_Acs
        '
        Me.rdoBottom_Acs.Location = New System.Drawing.Point(8, 32)
        Me.rdoBottom_Acs.Name = "rdoBottom_Acs"
        Me.rdoBottom_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoBottom_Acs.TabIndex = 1
        Me.rdoBottom_Acs.Text = "Bottom"
        '
        'rdoLeft_Acs
        '
        Me.rdoLeft_Acs.Location = New System.Drawing.Point(196, 8)
        Me.rdoLeft_Acs.Name = "rdoLeft_Acs"
        Me.rdoLeft_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoLeft_Acs.TabIndex = 2
        Me.rdoLeft_Acs.Text = "Left"
        '
        'rdoRight_Acs
        '
        Me.rdoRight_Acs.Location = New System.Drawing.Point(196, 32)
        Me.rdoRight_Acs.Name = "rdoRight_Acs"
        Me.rdoRight_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoRight_Acs.TabIndex = 3
        Me.rdoRight_Acs.Text = "Right"
        '
        'UCtlDetailOrientation
        '
        Me.Controls.Add(Me.rdoRight_Acs)
        Me.Controls.Add(Me.rdoLeft_Acs)
        Me.Controls.Add(Me.rdoBottom_Acs)
        Me.Controls.Add(Me.rdoTop_Acs)
        Me.Name = "UCtlDetailOrientation"
        Me.Size = New System.Drawing.Size(392, 64)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
