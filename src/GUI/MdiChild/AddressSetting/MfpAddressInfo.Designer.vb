Namespace GUI.MdiChild.AddressSetting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpAddressInfo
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
    Friend WithEvents lblAddressInfo As System.Windows.Forms.Label
    Friend WithEvents grpAddressInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lstAddressInfo As System.Windows.Forms.ListView

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAddressInfo = New System.Windows.Forms.Label()
        Me.grpAddressInfo = New System.Windows.Forms.GroupBox()
        Me.lstAddressInfo = New System.Windows.Forms.ListView()
        Me.grpAddressInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAddressInfo
        '
        Me.lblAddressInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblAddressInfo.Name = "lblAddressInfo"
        Me.lblAddressInfo.Size = New System.Drawing.Size(512, 23)
        Me.lblAddressInfo.TabIndex = 0
        Me.lblAddressInfo.Tag = "TreeItem_AddressInfo"
        Me.lblAddressInfo.Text = "Address book"
        '
        'grpAddressInfo
        '
        Me.grpAddressInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAddressInfo.Controls.Add(Me.lstAddressInfo)
        Me.grpAddressInfo.Location = New System.Drawing.Point(8, 36)
        Me.grpAddressInfo.Name = "grpAddressInfo"
        Me.grpAddressInfo.Size = New System.Drawing.Size(512, 386)
        Me.grpAddressInfo.TabIndex = 1
        Me.grpAddressInfo.TabStop = False
        Me.grpAddressInfo.Tag = "Label_RegisteredCount"
        Me.grpAddressInfo.Text = "Registered entries"
        '
        'lstAddressInfo
        '
        Me.lstAddressInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAddressInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lstAddressInfo.Location = New System.Drawing.Point(8, 16)
        Me.lstAddressInfo.Name = "lstAddressInfo"
        Me.lstAddressInfo.Size = New System.Drawing.Size(496, 364)
        Me.lstAddressInfo.TabIndex = 0
        '
        'MfpAddressInfo
        '
        Me.Controls.Add(Me.grpAddressInfo)
        Me.Controls.Add(Me.lblAddressInfo)
        Me.Name = "MfpAddressInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.grpAddressInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
