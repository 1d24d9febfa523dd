Namespace GUI.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FListColumnSetting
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

    Friend WithEvents lblColumn As System.Windows.Forms.Label
    Friend WithEvents clbColumn As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblColumn = New System.Windows.Forms.Label()
        Me.clbColumn = New System.Windows.Forms.CheckedListBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'lblColumn
        '
        Me.lblColumn.Location = New System.Drawing.Point(12, 8)
        Me.lblColumn.Name = "lblColumn"
        Me.lblColumn.Size = New System.Drawing.Size(280, 20)
        Me.lblColumn.TabIndex = 0
        Me.lblColumn.Tag = "Label_ListColumnSetting"
        Me.lblColumn.Text = "Columns shown, in order:"
        '
        'clbColumn
        '
        Me.clbColumn.CheckOnClick = True
        Me.clbColumn.Location = New System.Drawing.Point(12, 32)
        Me.clbColumn.Name = "clbColumn"
        Me.clbColumn.Size = New System.Drawing.Size(280, 200)
        Me.clbColumn.TabIndex = 1
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(304, 32)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(80, 24)
        Me.btnUp.TabIndex = 2
        Me.btnUp.Tag = "Button_Up"
        Me.btnUp.Text = "Up"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(304, 62)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(80, 24)
        Me.btnDown.TabIndex = 3
        Me.btnDown.Tag = "Button_Down"
        Me.btnDown.Text = "Down"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(212, 244)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(304, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "Cancel"
        '
        'FListColumnSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(396, 280)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.clbColumn)
        Me.Controls.Add(Me.lblColumn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FListColumnSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "Title_ListColumnSetting"
        Me.Text = "List Columns"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
