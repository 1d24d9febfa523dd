Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailFileFormat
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
    Friend WithEvents pnlPageMode As System.Windows.Forms.Panel
    Friend WithEvents rdoPerPage_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllPage_Acs As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.pnlPageMode = New System.Windows.Forms.Panel()
        Me.rdoPerPage_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoAllPage_Acs = New System.Windows.Forms.RadioButton()
        Me.pnlPageMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(240, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "File format"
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
        'pnlPageMode
        '
        Me.pnlPageMode.Controls.Add(Me.rdoAllPage_Acs)
        Me.pnlPageMode.Controls.Add(Me.rdoPerPage_Acs)
        Me.pnlPageMode.Location = New System.Drawing.Point(8, 60)
        Me.pnlPageMode.Name = "pnlPageMode"
        Me.pnlPageMode.Size = New System.Drawing.Size(340, 52)
        Me.pnlPageMode.TabIndex = 2
        '
        'rdoPerPage_Acs
        '
        Me.rdoPerPage_Acs.Location = New System.Drawing.Point(0, 2)
        Me.rdoPerPage_Acs.Name = "rdoPerPage_Acs"
        Me.rdoPerPage_Acs.Size = New System.Drawing.Size(330, 20)
        Me.rdoPerPage_Acs.TabIndex = 0
        Me.rdoPerPage_Acs.Text = "A file per page"
        '
        'rdoAllPage_Acs
        '
        Me.rdoAllPage_Acs.Location = New System.Drawing.Point(0, 26)
        Me.rdoAllPage_Acs.Name = "rdoAllPage_Acs"
        Me.rdoAllPage_Acs.Size = New System.Drawing.Size(330, 20)
        Me.rdoAllPage_Acs.TabIndex = 1
        Me.rdoAllPage_Acs.Text = "All pages in one file"
        '
        'UCtlDetailFileFormat
        '
        Me.Controls.Add(Me.pnlPageMode)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "UCtlDetailFileFormat"
        Me.Size = New System.Drawing.Size(360, 120)
        Me.pnlPageMode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
