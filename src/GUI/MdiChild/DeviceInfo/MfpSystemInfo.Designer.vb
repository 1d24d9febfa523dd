Namespace GUI.MdiChild.DeviceInfo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpSystemInfo
    Inherits AbstractMfpView

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblSystemInfo As System.Windows.Forms.Label
    Friend WithEvents grpOption As System.Windows.Forms.GroupBox
    Friend WithEvents lstOption As System.Windows.Forms.ListView
    Friend WithEvents grpFWVersion As System.Windows.Forms.GroupBox
    Friend WithEvents lstFWVersion As System.Windows.Forms.ListView

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSystemInfo = New System.Windows.Forms.Label()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.lstOption = New System.Windows.Forms.ListView()
        Me.grpFWVersion = New System.Windows.Forms.GroupBox()
        Me.lstFWVersion = New System.Windows.Forms.ListView()
        Me.grpOption.SuspendLayout()
        Me.grpFWVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSystemInfo
        '
        Me.lblSystemInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblSystemInfo.Name = "lblSystemInfo"
        Me.lblSystemInfo.Size = New System.Drawing.Size(512, 23)
        Me.lblSystemInfo.TabIndex = 0
        Me.lblSystemInfo.Tag = "TreeItem_SystemInfo"
        Me.lblSystemInfo.Text = "System information"
        '
        'grpOption
        '
        Me.grpOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOption.Controls.Add(Me.lstOption)
        Me.grpOption.Location = New System.Drawing.Point(8, 36)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(512, 200)
        Me.grpOption.TabIndex = 1
        Me.grpOption.TabStop = False
        Me.grpOption.Tag = "Label_OptionInfo"
        Me.grpOption.Text = "Options"
        '
        'lstOption
        '
        Me.lstOption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOption.BackColor = System.Drawing.SystemColors.Control
        Me.lstOption.Location = New System.Drawing.Point(8, 16)
        Me.lstOption.Name = "lstOption"
        Me.lstOption.Size = New System.Drawing.Size(496, 176)
        Me.lstOption.TabIndex = 0
        '
        'grpFWVersion
        '
        Me.grpFWVersion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFWVersion.Controls.Add(Me.lstFWVersion)
        Me.grpFWVersion.Location = New System.Drawing.Point(8, 244)
        Me.grpFWVersion.Name = "grpFWVersion"
        Me.grpFWVersion.Size = New System.Drawing.Size(512, 178)
        Me.grpFWVersion.TabIndex = 2
        Me.grpFWVersion.TabStop = False
        Me.grpFWVersion.Tag = "Label_FWVersionInfo"
        Me.grpFWVersion.Text = "Firmware"
        '
        'lstFWVersion
        '
        Me.lstFWVersion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFWVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lstFWVersion.Location = New System.Drawing.Point(8, 16)
        Me.lstFWVersion.Name = "lstFWVersion"
        Me.lstFWVersion.Size = New System.Drawing.Size(496, 154)
        Me.lstFWVersion.TabIndex = 0
        '
        'MfpSystemInfo
        '
        Me.Controls.Add(Me.grpFWVersion)
        Me.Controls.Add(Me.grpOption)
        Me.Controls.Add(Me.lblSystemInfo)
        Me.Name = "MfpSystemInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.grpOption.ResumeLayout(False)
        Me.grpFWVersion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
