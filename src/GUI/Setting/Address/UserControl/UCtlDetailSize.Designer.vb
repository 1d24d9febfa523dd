Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailSize
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rdoAuto_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoStandard_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSizeCode As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFeed As System.Windows.Forms.Panel
    Friend WithEvents rdoPortrait_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLandscape_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustom_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents ctlSizeX As UCtlSizeSetting
    Friend WithEvents ctlSizeY As UCtlSizeSetting

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoAuto_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoStandard_Acs = New System.Windows.Forms.RadioButton()
        Me.cmbSizeCode = New System.Windows.Forms.ComboBox()
        Me.pnlFeed = New System.Windows.Forms.Panel()
        Me.rdoPortrait_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoLandscape_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoCustom_Acs = New System.Windows.Forms.RadioButton()
        Me.ctlSizeX = New UCtlSizeSetting()
        Me.ctlSizeY = New UCtlSizeSetting()
        Me.pnlFeed.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdoAuto_Acs
        '
        Me.rdoAuto_Acs.Location = New System.Drawing.Point(8, 8)
        Me.rdoAuto_Acs.Name = "rdoAuto_Acs"
        Me.rdoAuto_Acs.Size = New System.Drawing.Size(200, 20)
        Me.rdoAuto_Acs.TabIndex = 0
        Me.rdoAuto_Acs.Text = "Auto"
        '
        'rdoStandard_Acs
        '
        Me.rdoStandard_Acs.Location = New System.Drawing.Point(8, 32)
        Me.rdoStandard_Acs.Name = "rdoStandard_Acs"
        Me.rdoStandard_Acs.Size = New System.Drawing.Size(200, 20)
        Me.rdoStandard_Acs.TabIndex = 1
        Me.rdoStandard_Acs.Text = "Standard size"
        '
        'cmbSizeCode
        '
        Me.cmbSizeCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSizeCode.Location = New System.Drawing.Point(28, 56)
        Me.cmbSizeCode.Name = "cmbSizeCode"
        Me.cmbSizeCode.Size = New System.Drawing.Size(180, 21)
        Me.cmbSizeCode.TabIndex = 2
        '
        'pnlFeed
        '
        Me.pnlFeed.Controls.Add(Me.rdoLandscape_Acs)
        Me.pnlFeed.Controls.Add(Me.rdoPortrait_Acs)
        Me.pnlFeed.Location = New System.Drawing.Point(216, 56)
        Me.pnlFeed.Name = "pnlFeed"
        Me.pnlFeed.Size = New System.Drawing.Size(200, 24)
        Me.pnlFeed.TabIndex = 3
        '
        'rdoPortrait_Acs
        '
        Me.rdoPortrait_Acs.Location = New System.Drawing.Point(0, 2)
        Me.rdoPortrait_Acs.Name = "rdoPortrait_Acs"
        Me.rdoPortrait_Acs.Size = New System.Drawing.Size(96, 20)
        Me.rdoPortrait_Acs.TabIndex = 0
        Me.rdoPortrait_Acs.Text = "Portrait"
        '
        'rdoLandscape_Acs
        '
        Me.rdoLandscape_Acs.Location = New System.Drawing.Point(100, 2)
        Me.rdoLandscape_Acs.Name = "rdoLandscape_Acs"
        Me.rdoLandscape_Acs.Size = New System.Drawing.Size(96, 20)
        Me.rdoLandscape_Acs.TabIndex = 1
        Me.rdoLandscape_Acs.Text = "Landscape"
        '
        'rdoCustom_Acs
        '
        Me.rdoCustom_Acs.Location = New System.Drawing.Point(8, 88)
        Me.rdoCustom_Acs.Name = "rdoCustom_Acs"
        Me.rdoCustom_Acs.Size = New System.Drawing.Size(200, 20)
        Me.rdoCustom_Acs.TabIndex = 4
        Me.rdoCustom_Acs.Text = "Custom size"
        '
        'ctlSizeX
        '
        Me.ctlSizeX.Location = New System.Drawing.Point(28, 112)
        Me.ctlSizeX.Name = "ctlSizeX"
        Me.ctlSizeX.Size = New System.Drawing.Size(276, 20)
        Me.ctlSizeX.TabIndex = 5
        '
        'ctlSizeY
        '
        Me.ctlSizeY.Location = New System.Drawing.Point(28, 136)
        Me.ctlSizeY.Name = "ctlSizeY"
        Me.ctlSizeY.Size = New System.Drawing.Size(276, 20)
        Me.ctlSizeY.TabIndex = 6
        '
        'UCtlDetailSize
        '
        Me.Controls.Add(Me.ctlSizeY)
        Me.Controls.Add(Me.ctlSizeX)
        Me.Controls.Add(Me.rdoCustom_Acs)
        Me.Controls.Add(Me.pnlFeed)
        Me.Controls.Add(Me.cmbSizeCode)
        Me.Controls.Add(Me.rdoStandard_Acs)
        Me.Controls.Add(Me.rdoAuto_Acs)
        Me.Name = "UCtlDetailSize"
        Me.Size = New System.Drawing.Size(420, 164)
        Me.pnlFeed.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
