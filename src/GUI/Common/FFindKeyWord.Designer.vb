Namespace GUI.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFindKeyWord
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFindWord As System.Windows.Forms.Label
    Friend WithEvents txtFindWord As System.Windows.Forms.TextBox
    Friend WithEvents btnFind_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFindWord = New System.Windows.Forms.Label()
        Me.txtFindWord = New System.Windows.Forms.TextBox()
        Me.btnFind_AcsD = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'lblFindWord
        '
        Me.lblFindWord.Location = New System.Drawing.Point(12, 16)
        Me.lblFindWord.Name = "lblFindWord"
        Me.lblFindWord.Size = New System.Drawing.Size(80, 20)
        Me.lblFindWord.TabIndex = 0
        Me.lblFindWord.Tag = "Label_FindWord"
        Me.lblFindWord.Text = "Find what:"
        Me.lblFindWord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFindWord
        '
        Me.txtFindWord.Location = New System.Drawing.Point(96, 16)
        Me.txtFindWord.Name = "txtFindWord"
        Me.txtFindWord.Size = New System.Drawing.Size(200, 20)
        Me.txtFindWord.TabIndex = 1
        '
        'btnFind_AcsD
        '
        Me.btnFind_AcsD.Location = New System.Drawing.Point(308, 14)
        Me.btnFind_AcsD.Name = "btnFind_AcsD"
        Me.btnFind_AcsD.Size = New System.Drawing.Size(80, 24)
        Me.btnFind_AcsD.TabIndex = 2
        Me.btnFind_AcsD.Tag = "Button_FindNext"
        Me.btnFind_AcsD.Text = "Find Next"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(308, 44)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Tag = "Button_Close"
        Me.btnClose.Text = "Close"
        '
        'FFindKeyWord
        '
        Me.AcceptButton = Me.btnFind_AcsD
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(400, 80)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnFind_AcsD)
        Me.Controls.Add(Me.txtFindWord)
        Me.Controls.Add(Me.lblFindWord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FFindKeyWord"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "Title_FindKeyWord"
        Me.Text = "Find"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
