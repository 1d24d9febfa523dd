Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailErase
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkData_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWidth As System.Windows.Forms.Panel
    Friend WithEvents lblTop_Acs As System.Windows.Forms.Label
    Friend WithEvents txtTop As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblBottom_Acs As System.Windows.Forms.Label
    Friend WithEvents txtBottom As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblLeft_Acs As System.Windows.Forms.Label
    Friend WithEvents txtLeft As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblRight_Acs As System.Windows.Forms.Label
    Friend WithEvents txtRight As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkData_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlWidth = New System.Windows.Forms.Panel()
        Me.lblTop_Acs = New System.Windows.Forms.Label()
        Me.txtTop = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblBottom_Acs = New System.Windows.Forms.Label()
        Me.txtBottom = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblLeft_Acs = New System.Windows.Forms.Label()
        Me.txtLeft = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblRight_Acs = New System.Windows.Forms.Label()
        Me.txtRight = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlWidth.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkData_Acs
        '
        Me.chkData_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkData_Acs.Name = "chkData_Acs"
        Me.chkData_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkData_Acs.TabIndex = 0
        Me.chkData_Acs.Text = "Frame erase"
        '
        'pnlWidth
        '
        Me.pnlWidth.Controls.Add(Me.lblUnit)
        Me.pnlWidth.Controls.Add(Me.txtRight)
        Me.pnlWidth.Controls.Add(Me.lblRight_Acs)
        Me.pnlWidth.Controls.Add(Me.txtLeft)
        Me.pnlWidth.Controls.Add(Me.lblLeft_Acs)
        Me.pnlWidth.Controls.Add(Me.txtBottom)
        Me.pnlWidth.Controls.Add(Me.lblBottom_Acs)
        Me.pnlWidth.Controls.Add(Me.txtTop)
        Me.pnlWidth.Controls.Add(Me.lblTop_Acs)
        Me.pnlWidth.Location = New System.Drawing.Point(8, 32)
        Me.pnlWidth.Name = "pnlWidth"
        Me.pnlWidth.Size = New System.Drawing.Size(400, 104)
        Me.pnlWidth.TabIndex = 1
        '
        'lblTop_Acs
        '
        Me.lblTop_Acs.Location = New System.Drawing.Point(20, 2)
        Me.lblTop_Acs.Name = "lblTop_Acs"
        Me.lblTop_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblTop_Acs.TabIndex = 0
        Me.lblTop_Acs.Text = "Top:"
        Me.lblTop_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTop
        '
        Me.txtTop.Location = New System.Drawing.Point(144, 2)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(56, 20)
        Me.txtTop.SupplementText = ""
        Me.txtTop.TabIndex = 1
        '
        'lblBottom_Acs
        '
        Me.lblBottom_Acs.Location = New System.Drawing.Point(20, 28)
        Me.lblBottom_Acs.Name = "lblBottom_Acs"
        Me.lblBottom_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblBottom_Acs.TabIndex = 2
        Me.lblBottom_Acs.Text = "Bottom:"
        Me.lblBottom_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBottom
        '
        Me.txtBottom.Location = New System.Drawing.Point(144, 28)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.Size = New System.Drawing.Size(56, 20)
        Me.txtBottom.SupplementText = ""
        Me.txtBottom.TabIndex = 3
        '
        'lblLeft_Acs
        '
        Me.lblLeft_Acs.Location = New System.Drawing.Point(20, 54)
        Me.lblLeft_Acs.Name = "lblLeft_Acs"
        Me.lblLeft_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblLeft_Acs.TabIndex = 4
        Me.lblLeft_Acs.Text = "Left:"
        Me.lblLeft_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(144, 54)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(56, 20)
        Me.txtLeft.SupplementText = ""
        Me.txtLeft.TabIndex = 5
        '
        'lblRight_Acs
        '
        Me.lblRight_Acs.Location = New System.Drawing.Point(20, 80)
        Me.lblRight_Acs.Name = "lblRight_Acs"
        Me.lblRight_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblRight_Acs.TabIndex = 6
        Me.lblRight_Acs.Text = "Right:"
        Me.lblRight_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRight
        '
        Me.txtRight.Location = New System.Drawing.Point(144, 80)
        Me.txtRight.Name = "txtRight"
        Me.txtRight.Size = New System.Drawing.Size(56, 20)
        Me.txtRight.SupplementText = ""
        Me.txtRight.TabIndex = 7
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(204, 2)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(40, 20)
        Me.lblUnit.TabIndex = 8
        Me.lblUnit.Text = "mm"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 144)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailErase
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.pnlWidth)
        Me.Controls.Add(Me.chkData_Acs)
        Me.Name = "UCtlDetailErase"
        Me.Size = New System.Drawing.Size(420, 190)
        Me.pnlWidth.ResumeLayout(False)
        Me.pnlWidth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
