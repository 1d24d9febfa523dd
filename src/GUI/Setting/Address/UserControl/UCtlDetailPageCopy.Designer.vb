Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailPageCopy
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
    Friend WithEvents pnlBind As System.Windows.Forms.Panel
    Friend WithEvents rdoLeftBind_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRightBind_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkEnabled_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlBind = New System.Windows.Forms.Panel()
        Me.rdoLeftBind_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoRightBind_Acs = New System.Windows.Forms.RadioButton()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlBind.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnabled_Acs
        '
        Me.chkEnabled_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkEnabled_Acs.Name = "chkEnabled_Acs"
        Me.chkEnabled_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkEnabled_Acs.TabIndex = 0
        '
        'pnlBind
        '
        Me.pnlBind.Controls.Add(Me.rdoRightBind_Acs)
        Me.pnlBind.Controls.Add(Me.rdoLeftBind_Acs)
        Me.pnlBind.Location = New System.Drawing.Point(8, 32)
        Me.pnlBind.Name = "pnlBind"
        Me.pnlBind.Size = New System.Drawing.Size(400, 24)
        Me.pnlBind.TabIndex = 1
        '
        'rdoLeftBind_Acs
        '
        Me.rdoLeftBind_Acs.Location = New System.Drawing.Point(20, 2)
        Me.rdoLeftBind_Acs.Name = "rdoLeftBind_Acs"
        Me.rdoLeftBind_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoLeftBind_Acs.TabIndex = 0
        Me.rdoLeftBind_Acs.Text = "Left binding"
        '
        'rdoRightBind_Acs
        '
        Me.rdoRightBind_Acs.Location = New System.Drawing.Point(204, 2)
        Me.rdoRightBind_Acs.Name = "rdoRightBind_Acs"
        Me.rdoRightBind_Acs.Size = New System.Drawing.Size(180, 20)
        Me.rdoRightBind_Acs.TabIndex = 1
        Me.rdoRightBind_Acs.Text = "Right binding"
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 64)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailPageCopy
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.pnlBind)
        Me.Controls.Add(Me.chkEnabled_Acs)
        Me.Name = "UCtlDetailPageCopy"
        Me.Size = New System.Drawing.Size(420, 110)
        Me.pnlBind.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
