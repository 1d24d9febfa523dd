Namespace GUI.MdiChild.AdminSetting.Common.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlAdminText
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtValue As GUI.UserComponent.PsaInputText

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.txtValue = New GUI.UserComponent.PsaInputText()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Location = New System.Drawing.Point(0, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(180, 18)
        Me.lblCaption.TabIndex = 0
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(184, 0)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(240, 20)
        Me.txtValue.TabIndex = 1
        '
        'UCtlAdminText
        '
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "UCtlAdminText"
        Me.Size = New System.Drawing.Size(480, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
