Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailBindDirection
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
    Friend WithEvents pnlDirection As System.Windows.Forms.Panel
    Friend WithEvents rdoLeft_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTop_Acs As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkEnabled_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlDirection = New System.Windows.Forms.Panel()
        Me.rdoLeft_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoTop_Acs = New System.Windows.Forms.RadioButton()
        Me.pnlDirection.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnabled_Acs
        '
        Me.chkEnabled_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkEnabled_Acs.Name = "chkEnabled_Acs"
        Me.chkEnabled_Acs.Size = New System.Drawing.Size(200, 20)
        Me.chkEnabled_Acs.TabIndex = 0
        Me.chkEnabled_Acs.Text = "Auto"
        '
        'pnlDirection
        '
        Me.pnlDirection.Controls.Add(Me.rdoTop_Acs)
        Me.pnlDirection.Controls.Add(Me.rdoLeft_Acs)
        Me.pnlDirection.Location = New System.Drawing.Point(8, 32)
        Me.pnlDirection.Name = "pnlDirection"
        Me.pnlDirection.Size = New System.Drawing.Size(400, 24)
        Me.pnlDirection.TabIndex = 1
        '
        'rdoLeft_Acs
        '
        Me.rdoLeft_Acs.Location = New System.Drawing.Point(0, 2)
        Me.rdoLeft_Acs.Name = "rdoLeft_Acs"
        Me.rdoLeft_Acs.Size = New System.Drawing.Size(190, 20)
        Me.rdoLeft_Acs.TabIndex = 0
        Me.rdoLeft_Acs.Text = "Left"
        '
        'rdoTop_Acs
        '
        Me.rdoTop_Acs.Location = New System.Drawing.Point(196, 2)
        Me.rdoTop_Acs.Name = "rdoTop_Acs"
        Me.rdoTop_Acs.Size = New System.Drawing.Size(190, 20)
        Me.rdoTop_Acs.TabIndex = 1
        Me.rdoTop_Acs.Text = "Top"
        '
        'UCtlDetailBindDirection
        '
        Me.Controls.Add(Me.pnlDirection)
        Me.Controls.Add(Me.chkEnabled_Acs)
        Me.Name = "UCtlDetailBindDirection"
        Me.Size = New System.Drawing.Size(420, 64)
        Me.pnlDirection.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
