Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailZoom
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
    Friend WithEvents pnlRatio As System.Windows.Forms.Panel
    Friend WithEvents lblX_Acs As System.Windows.Forms.Label
    Friend WithEvents txtX As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblY_Acs As System.Windows.Forms.Label
    Friend WithEvents txtY As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkData_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlRatio = New System.Windows.Forms.Panel()
        Me.lblX_Acs = New System.Windows.Forms.Label()
        Me.txtX = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblY_Acs = New System.Windows.Forms.Label()
        Me.txtY = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.pnlRatio.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkData_Acs
        '
        Me.chkData_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkData_Acs.Name = "chkData_Acs"
        Me.chkData_Acs.Size = New System.Drawing.Size(200, 20)
        Me.chkData_Acs.TabIndex = 0
        Me.chkData_Acs.Text = "Auto"
        '
        'pnlRatio
        '
        Me.pnlRatio.Controls.Add(Me.txtY)
        Me.pnlRatio.Controls.Add(Me.lblY_Acs)
        Me.pnlRatio.Controls.Add(Me.txtX)
        Me.pnlRatio.Controls.Add(Me.lblX_Acs)
        Me.pnlRatio.Location = New System.Drawing.Point(8, 32)
        Me.pnlRatio.Name = "pnlRatio"
        Me.pnlRatio.Size = New System.Drawing.Size(300, 52)
        Me.pnlRatio.TabIndex = 1
        '
        'lblX_Acs
        '
        Me.lblX_Acs.Location = New System.Drawing.Point(20, 2)
        Me.lblX_Acs.Name = "lblX_Acs"
        Me.lblX_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblX_Acs.TabIndex = 0
        Me.lblX_Acs.Text = "Across (X):"
        Me.lblX_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(144, 2)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(64, 20)
        Me.txtX.SupplementText = ""
        Me.txtX.TabIndex = 1
        '
        'lblY_Acs
        '
        Me.lblY_Acs.Location = New System.Drawing.Point(20, 28)
        Me.lblY_Acs.Name = "lblY_Acs"
        Me.lblY_Acs.Size = New System.Drawing.Size(120, 20)
        Me.lblY_Acs.TabIndex = 2
        Me.lblY_Acs.Text = "Down (Y):"
        Me.lblY_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(144, 28)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(64, 20)
        Me.txtY.SupplementText = ""
        Me.txtY.TabIndex = 3
        '
        'UCtlDetailZoom
        '
        Me.Controls.Add(Me.pnlRatio)
        Me.Controls.Add(Me.chkData_Acs)
        Me.Name = "UCtlDetailZoom"
        Me.Size = New System.Drawing.Size(352, 92)
        Me.pnlRatio.ResumeLayout(False)
        Me.pnlRatio.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
