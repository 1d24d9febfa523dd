Namespace GUI.Setting.Authentication.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlLimitSetting
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblLimitDefault As System.Windows.Forms.Label
    Friend WithEvents chkSetting_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblCounter As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblLimitDefault = New System.Windows.Forms.Label()
        Me.chkSetting_Acs = New System.Windows.Forms.CheckBox()
        Me.txtLimit = New System.Windows.Forms.TextBox()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(84, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Total"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLimitDefault
        '
        Me.lblLimitDefault.Location = New System.Drawing.Point(92, 2)
        Me.lblLimitDefault.Name = "lblLimitDefault"
        Me.lblLimitDefault.Size = New System.Drawing.Size(84, 20)
        Me.lblLimitDefault.TabIndex = 1
        Me.lblLimitDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSetting_Acs
        '
        Me.chkSetting_Acs.Location = New System.Drawing.Point(184, 2)
        Me.chkSetting_Acs.Name = "chkSetting_Acs"
        Me.chkSetting_Acs.Size = New System.Drawing.Size(64, 20)
        Me.chkSetting_Acs.TabIndex = 2
        Me.chkSetting_Acs.Text = "Set"
        '
        'txtLimit
        '
        Me.txtLimit.Location = New System.Drawing.Point(250, 2)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(64, 20)
        Me.txtLimit.TabIndex = 3
        Me.txtLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMax
        '
        Me.lblMax.Location = New System.Drawing.Point(316, 2)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(82, 20)
        Me.lblMax.TabIndex = 4
        Me.lblMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCounter
        '
        Me.lblCounter.Location = New System.Drawing.Point(400, 2)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(152, 20)
        Me.lblCounter.TabIndex = 5
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UCtlLimitSetting
        '
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblLimitDefault)
        Me.Controls.Add(Me.chkSetting_Acs)
        Me.Controls.Add(Me.txtLimit)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.lblCounter)
        Me.Name = "UCtlLimitSetting"
        Me.Size = New System.Drawing.Size(560, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
