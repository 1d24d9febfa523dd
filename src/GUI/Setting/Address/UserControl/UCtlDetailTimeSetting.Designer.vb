Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailTimeSetting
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
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents numHour As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaNumeric
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents numMinutes As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaNumeric
    Friend WithEvents lblDetail As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkData_Acs = New System.Windows.Forms.CheckBox()
        Me.pnlTime = New System.Windows.Forms.Panel()
        Me.numHour = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaNumeric()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.numMinutes = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaNumeric()
        Me.lblDetail = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlTime.SuspendLayout()
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkData_Acs
        '
        Me.chkData_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkData_Acs.Name = "chkData_Acs"
        Me.chkData_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkData_Acs.TabIndex = 0
        '
        'pnlTime
        '
        Me.pnlTime.Controls.Add(Me.lblDetail)
        Me.pnlTime.Controls.Add(Me.numMinutes)
        Me.pnlTime.Controls.Add(Me.lblSeparator)
        Me.pnlTime.Controls.Add(Me.numHour)
        Me.pnlTime.Location = New System.Drawing.Point(8, 32)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(400, 26)
        Me.pnlTime.TabIndex = 1
        '
        'numHour
        '
        Me.numHour.Location = New System.Drawing.Point(20, 2)
        Me.numHour.Name = "numHour"
        Me.numHour.Size = New System.Drawing.Size(48, 20)
        Me.numHour.TabIndex = 0
        '
        'lblSeparator
        '
        Me.lblSeparator.Location = New System.Drawing.Point(70, 2)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(12, 20)
        Me.lblSeparator.TabIndex = 1
        Me.lblSeparator.Text = ":"
        Me.lblSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numMinutes
        '
        Me.numMinutes.Location = New System.Drawing.Point(84, 2)
        Me.numMinutes.Name = "numMinutes"
        Me.numMinutes.Size = New System.Drawing.Size(48, 20)
        Me.numMinutes.TabIndex = 2
        '
        'lblDetail
        '
        Me.lblDetail.Location = New System.Drawing.Point(140, 2)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.Size = New System.Drawing.Size(200, 20)
        Me.lblDetail.TabIndex = 3
        Me.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 66)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailTimeSetting
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.pnlTime)
        Me.Controls.Add(Me.chkData_Acs)
        Me.Name = "UCtlDetailTimeSetting"
        Me.Size = New System.Drawing.Size(420, 110)
        Me.pnlTime.ResumeLayout(False)
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
