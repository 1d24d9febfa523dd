Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailFCode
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
    Friend WithEvents pnlCode As System.Windows.Forms.Panel
    Friend WithEvents lblSUB_Acs As System.Windows.Forms.Label
    Friend WithEvents txtSUB As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblPWD_Acs As System.Windows.Forms.Label
    Friend WithEvents txtPWD As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkData_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlCode = New System.Windows.Forms.Panel()
        Me.lblSUB_Acs = New System.Windows.Forms.Label()
        Me.txtSUB = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblPWD_Acs = New System.Windows.Forms.Label()
        Me.txtPWD = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkData_Acs
        '
        Me.chkData_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkData_Acs.Name = "chkData_Acs"
        Me.chkData_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkData_Acs.TabIndex = 0
        '
        'pnlCode
        '
        Me.pnlCode.Controls.Add(Me.txtPWD)
        Me.pnlCode.Controls.Add(Me.lblPWD_Acs)
        Me.pnlCode.Controls.Add(Me.txtSUB)
        Me.pnlCode.Controls.Add(Me.lblSUB_Acs)
        Me.pnlCode.Location = New System.Drawing.Point(8, 32)
        Me.pnlCode.Name = "pnlCode"
        Me.pnlCode.Size = New System.Drawing.Size(400, 52)
        Me.pnlCode.TabIndex = 1
        '
        'lblSUB_Acs
        '
        Me.lblSUB_Acs.Location = New System.Drawing.Point(20, 2)
        Me.lblSUB_Acs.Name = "lblSUB_Acs"
        Me.lblSUB_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblSUB_Acs.TabIndex = 0
        Me.lblSUB_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSUB
        '
        Me.txtSUB.Location = New System.Drawing.Point(144, 2)
        Me.txtSUB.Name = "txtSUB"
        Me.txtSUB.Size = New System.Drawing.Size(200, 20)
        Me.txtSUB.SupplementText = ""
        Me.txtSUB.TabIndex = 1
        '
        'lblPWD_Acs
        '
        Me.lblPWD_Acs.Location = New System.Drawing.Point(20, 28)
        Me.lblPWD_Acs.Name = "lblPWD_Acs"
        Me.lblPWD_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblPWD_Acs.TabIndex = 2
        Me.lblPWD_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPWD
        '
        Me.txtPWD.Location = New System.Drawing.Point(144, 28)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.Size = New System.Drawing.Size(200, 20)
        Me.txtPWD.SupplementText = ""
        Me.txtPWD.TabIndex = 3
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 92)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailFCode
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.pnlCode)
        Me.Controls.Add(Me.chkData_Acs)
        Me.Name = "UCtlDetailFCode"
        Me.Size = New System.Drawing.Size(420, 140)
        Me.pnlCode.ResumeLayout(False)
        Me.pnlCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
