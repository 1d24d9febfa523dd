Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlIfax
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox
        Me.grpCompression = New System.Windows.Forms.GroupBox
        Me.chkCompressionMH = New System.Windows.Forms.CheckBox
        Me.chkCompressionMR = New System.Windows.Forms.CheckBox
        Me.chkCompressionMMR = New System.Windows.Forms.CheckBox
        Me.grpPaper = New System.Windows.Forms.GroupBox
        Me.chkPaperA4 = New System.Windows.Forms.CheckBox
        Me.chkPaperB4 = New System.Windows.Forms.CheckBox
        Me.chkPaperA3 = New System.Windows.Forms.CheckBox
        Me.grpResolution = New System.Windows.Forms.GroupBox
        Me.chkResolution_200_100 = New System.Windows.Forms.CheckBox
        Me.chkResolution_200_200 = New System.Windows.Forms.CheckBox
        Me.chkResolution_400_400 = New System.Windows.Forms.CheckBox
        Me.chkResolution_600_600 = New System.Windows.Forms.CheckBox
        Me.txtAddress = New UserComponent.PsaInputText
        Me.lblIfaxAddress_Acs = New System.Windows.Forms.Label
        Me.grpSetting.SuspendLayout()
        Me.grpCompression.SuspendLayout()
        Me.grpPaper.SuspendLayout()
        Me.grpResolution.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.grpCompression)
        Me.grpSetting.Controls.Add(Me.grpPaper)
        Me.grpSetting.Controls.Add(Me.grpResolution)
        Me.grpSetting.Controls.Add(Me.txtAddress)
        Me.grpSetting.Controls.Add(Me.lblIfaxAddress_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "インターネットファクス設定"
        '
        'grpCompression
        '
        Me.grpCompression.Controls.Add(Me.chkCompressionMH)
        Me.grpCompression.Controls.Add(Me.chkCompressionMR)
        Me.grpCompression.Controls.Add(Me.chkCompressionMMR)
        Me.grpCompression.Location = New System.Drawing.Point(40, 56)
        Me.grpCompression.Name = "grpCompression"
        Me.grpCompression.Size = New System.Drawing.Size(172, 136)
        Me.grpCompression.TabIndex = 5
        Me.grpCompression.TabStop = False
        Me.grpCompression.Text = "圧縮形式"
        '
        'chkCompressionMH
        '
        Me.chkCompressionMH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMH.Location = New System.Drawing.Point(8, 76)
        Me.chkCompressionMH.Name = "chkCompressionMH"
        Me.chkCompressionMH.Size = New System.Drawing.Size(160, 26)
        Me.chkCompressionMH.TabIndex = 2
        Me.chkCompressionMH.Text = "MH"
        '
        'chkCompressionMR
        '
        Me.chkCompressionMR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMR.Location = New System.Drawing.Point(8, 48)
        Me.chkCompressionMR.Name = "chkCompressionMR"
        Me.chkCompressionMR.Size = New System.Drawing.Size(160, 26)
        Me.chkCompressionMR.TabIndex = 1
        Me.chkCompressionMR.Text = "MR"
        '
        'chkCompressionMMR
        '
        Me.chkCompressionMMR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMMR.Location = New System.Drawing.Point(8, 20)
        Me.chkCompressionMMR.Name = "chkCompressionMMR"
        Me.chkCompressionMMR.Size = New System.Drawing.Size(160, 26)
        Me.chkCompressionMMR.TabIndex = 0
        Me.chkCompressionMMR.Text = "MMR"
        '
        'grpPaper
        '
        Me.grpPaper.Controls.Add(Me.chkPaperA4)
        Me.grpPaper.Controls.Add(Me.chkPaperB4)
        Me.grpPaper.Controls.Add(Me.chkPaperA3)
        Me.grpPaper.Location = New System.Drawing.Point(220, 56)
        Me.grpPaper.Name = "grpPaper"
        Me.grpPaper.Size = New System.Drawing.Size(168, 136)
        Me.grpPaper.TabIndex = 4
        Me.grpPaper.TabStop = False
        Me.grpPaper.Text = "用紙サイズ"
        '
        'chkPaperA4
        '
        Me.chkPaperA4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperA4.Location = New System.Drawing.Point(8, 76)
        Me.chkPaperA4.Name = "chkPaperA4"
        Me.chkPaperA4.Size = New System.Drawing.Size(156, 26)
        Me.chkPaperA4.TabIndex = 2
        Me.chkPaperA4.Text = "A4"
        '
        'chkPaperB4
        '
        Me.chkPaperB4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperB4.Location = New System.Drawing.Point(8, 48)
        Me.chkPaperB4.Name = "chkPaperB4"
        Me.chkPaperB4.Size = New System.Drawing.Size(156, 26)
        Me.chkPaperB4.TabIndex = 1
        Me.chkPaperB4.Text = "B4"
        '
        'chkPaperA3
        '
        Me.chkPaperA3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperA3.Location = New System.Drawing.Point(8, 20)
        Me.chkPaperA3.Name = "chkPaperA3"
        Me.chkPaperA3.Size = New System.Drawing.Size(156, 26)
        Me.chkPaperA3.TabIndex = 0
        Me.chkPaperA3.Text = "A3"
        '
        'grpResolution
        '
        Me.grpResolution.Controls.Add(Me.chkResolution_200_100)
        Me.grpResolution.Controls.Add(Me.chkResolution_200_200)
        Me.grpResolution.Controls.Add(Me.chkResolution_400_400)
        Me.grpResolution.Controls.Add(Me.chkResolution_600_600)
        Me.grpResolution.Location = New System.Drawing.Point(396, 56)
        Me.grpResolution.Name = "grpResolution"
        Me.grpResolution.Size = New System.Drawing.Size(168, 136)
        Me.grpResolution.TabIndex = 3
        Me.grpResolution.TabStop = False
        Me.grpResolution.Text = "解像度"
        '
        'chkResolution_200_100
        '
        Me.chkResolution_200_100.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_200_100.Location = New System.Drawing.Point(8, 104)
        Me.chkResolution_200_100.Name = "chkResolution_200_100"
        Me.chkResolution_200_100.Size = New System.Drawing.Size(156, 26)
        Me.chkResolution_200_100.TabIndex = 3
        Me.chkResolution_200_100.Text = "普通"
        '
        'chkResolution_200_200
        '
        Me.chkResolution_200_200.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_200_200.Location = New System.Drawing.Point(8, 76)
        Me.chkResolution_200_200.Name = "chkResolution_200_200"
        Me.chkResolution_200_200.Size = New System.Drawing.Size(156, 26)
        Me.chkResolution_200_200.TabIndex = 2
        Me.chkResolution_200_200.Text = "精細"
        '
        'chkResolution_400_400
        '
        Me.chkResolution_400_400.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_400_400.Location = New System.Drawing.Point(8, 48)
        Me.chkResolution_400_400.Name = "chkResolution_400_400"
        Me.chkResolution_400_400.Size = New System.Drawing.Size(156, 26)
        Me.chkResolution_400_400.TabIndex = 1
        Me.chkResolution_400_400.Text = "高精細"
        '
        'chkResolution_600_600
        '
        Me.chkResolution_600_600.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_600_600.Location = New System.Drawing.Point(8, 20)
        Me.chkResolution_600_600.Name = "chkResolution_600_600"
        Me.chkResolution_600_600.Size = New System.Drawing.Size(156, 26)
        Me.chkResolution_600_600.TabIndex = 0
        Me.chkResolution_600_600.Text = "超高精細"
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Location = New System.Drawing.Point(156, 20)
        Me.txtAddress.MaxLength = 32767
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAddress.Size = New System.Drawing.Size(404, 20)
        Me.txtAddress.SupplementText = "Label1"
        Me.txtAddress.TabIndex = 1
        '
        'lblIfaxAddress_Acs
        '
        Me.lblIfaxAddress_Acs.Location = New System.Drawing.Point(16, 20)
        Me.lblIfaxAddress_Acs.Name = "lblIfaxAddress_Acs"
        Me.lblIfaxAddress_Acs.Size = New System.Drawing.Size(136, 32)
        Me.lblIfaxAddress_Acs.TabIndex = 0
        Me.lblIfaxAddress_Acs.Text = "E-mailアドレス:"
        '
        'UCtlIfax
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlIfax"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.grpCompression.ResumeLayout(False)
        Me.grpPaper.ResumeLayout(False)
        Me.grpResolution.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents txtAddress As UserComponent.PsaInputText
    Friend WithEvents grpResolution As System.Windows.Forms.GroupBox
    Friend WithEvents grpPaper As System.Windows.Forms.GroupBox
    Friend WithEvents grpCompression As System.Windows.Forms.GroupBox
    Friend WithEvents chkCompressionMH As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionMR As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionMMR As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperA4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperB4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_400_400 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_600_600 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_200_100 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_200_200 As System.Windows.Forms.CheckBox
    Friend WithEvents lblIfaxAddress_Acs As System.Windows.Forms.Label
End Class
End Namespace
