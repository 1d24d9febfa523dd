Namespace GUI.MdiChild.AdminSetting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AbstractAdminSettingView
    Inherits AbstractMfpView

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pgdSetting As System.Windows.Forms.PropertyGrid
    Friend WithEvents lblError As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pgdSetting = New System.Windows.Forms.PropertyGrid()
        Me.lblError = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(512, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Administrator setting"
        '
        'pgdSetting
        '
        Me.pgdSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgdSetting.HelpVisible = False
        Me.pgdSetting.Location = New System.Drawing.Point(8, 36)
        Me.pgdSetting.Name = "pgdSetting"
        Me.pgdSetting.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.pgdSetting.Size = New System.Drawing.Size(512, 318)
        Me.pgdSetting.TabIndex = 1
        Me.pgdSetting.ToolbarVisible = False
        '
        'lblError
        '
        Me.lblError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(8, 360)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(512, 62)
        Me.lblError.TabIndex = 2
        '
        'AbstractAdminSettingView
        '
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.pgdSetting)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "AbstractAdminSettingView"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
