Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailDuplex
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rdoOneSide_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBothSide_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCoverDuplex_Acs As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoOneSide_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoBothSide_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoCoverDuplex_Acs = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rdoOneSide_Acs
        '
        Me.rdoOneSide_Acs.Location = New System.Drawing.Point(8, 8)
        Me.rdoOneSide_Acs.Name = "rdoOneSide_Acs"
        Me.rdoOneSide_Acs.Size = New System.Drawing.Size(300, 20)
        Me.rdoOneSide_Acs.TabIndex = 0
        Me.rdoOneSide_Acs.Text = "One side"
        '
        'rdoBothSide_Acs
        '
        Me.rdoBothSide_Acs.Location = New System.Drawing.Point(8, 32)
        Me.rdoBothSide_Acs.Name = "rdoBothSide_Acs"
        Me.rdoBothSide_Acs.Size = New System.Drawing.Size(300, 20)
        Me.rdoBothSide_Acs.TabIndex = 1
        Me.rdoBothSide_Acs.Text = "Both sides"
        '
        'rdoCoverDuplex_Acs
        '
        Me.rdoCoverDuplex_Acs.Location = New System.Drawing.Point(8, 56)
        Me.rdoCoverDuplex_Acs.Name = "rdoCoverDuplex_Acs"
        Me.rdoCoverDuplex_Acs.Size = New System.Drawing.Size(300, 20)
        Me.rdoCoverDuplex_Acs.TabIndex = 2
        Me.rdoCoverDuplex_Acs.Text = "Cover, then both sides"
        '
        'UCtlDetailDuplex
        '
        Me.Controls.Add(Me.rdoCoverDuplex_Acs)
        Me.Controls.Add(Me.rdoBothSide_Acs)
        Me.Controls.Add(Me.rdoOneSide_Acs)
        Me.Name = "UCtlDetailDuplex"
        Me.Size = New System.Drawing.Size(320, 90)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
