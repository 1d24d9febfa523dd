Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailSelect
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
    Friend WithEvents lstView As System.Windows.Forms.ListView
    Friend WithEvents btnSelect_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnUnSelect_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lstView = New System.Windows.Forms.ListView()
        Me.btnSelect_AcsD = New System.Windows.Forms.Button()
        Me.btnUnSelect_AcsD = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(300, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstView
        '
        Me.lstView.Location = New System.Drawing.Point(8, 32)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(400, 120)
        Me.lstView.TabIndex = 1
        '
        'btnSelect_AcsD
        '
        Me.btnSelect_AcsD.Location = New System.Drawing.Point(8, 160)
        Me.btnSelect_AcsD.Name = "btnSelect_AcsD"
        Me.btnSelect_AcsD.Size = New System.Drawing.Size(108, 23)
        Me.btnSelect_AcsD.TabIndex = 2
        Me.btnSelect_AcsD.Text = "Select"
        '
        'btnUnSelect_AcsD
        '
        Me.btnUnSelect_AcsD.Location = New System.Drawing.Point(124, 160)
        Me.btnUnSelect_AcsD.Name = "btnUnSelect_AcsD"
        Me.btnUnSelect_AcsD.Size = New System.Drawing.Size(108, 23)
        Me.btnUnSelect_AcsD.TabIndex = 3
        Me.btnUnSelect_AcsD.Text = "Release"
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 192)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 4
        '
        'UCtlDetailSelect
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.btnUnSelect_AcsD)
        Me.Controls.Add(Me.btnSelect_AcsD)
        Me.Controls.Add(Me.lstView)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "UCtlDetailSelect"
        Me.Size = New System.Drawing.Size(420, 240)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
