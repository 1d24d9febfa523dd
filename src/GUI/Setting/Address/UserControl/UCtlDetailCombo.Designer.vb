Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailCombo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmbData As System.Windows.Forms.ComboBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(240, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbData
        '
        Me.cmbData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbData.Location = New System.Drawing.Point(8, 32)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(240, 21)
        Me.cmbData.TabIndex = 1
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 64)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 2
        '
        'UCtlDetailCombo
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "UCtlDetailCombo"
        Me.Size = New System.Drawing.Size(420, 110)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
