Namespace GUI.Setting.Address.UserControl
Partial Class UCtlTargetDevice
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoMono_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoColor_Acs As System.Windows.Forms.RadioButton

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoMono_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoColor_Acs = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rdoMono_Acs
        '
        Me.rdoMono_Acs.Location = New System.Drawing.Point(0, 0)
        Me.rdoMono_Acs.Name = "rdoMono_Acs"
        Me.rdoMono_Acs.Size = New System.Drawing.Size(100, 26)
        Me.rdoMono_Acs.TabIndex = 0
        Me.rdoMono_Acs.Text = "モノクロ"
        '
        'rdoColor_Acs
        '
        Me.rdoColor_Acs.Location = New System.Drawing.Point(0, 26)
        Me.rdoColor_Acs.Name = "rdoColor_Acs"
        Me.rdoColor_Acs.Size = New System.Drawing.Size(100, 26)
        Me.rdoColor_Acs.TabIndex = 1
        Me.rdoColor_Acs.Text = "カラー"
        '
        'UCtlTargetDevice
        '
        Me.Controls.Add(Me.rdoColor_Acs)
        Me.Controls.Add(Me.rdoMono_Acs)
        Me.Name = "UCtlTargetDevice"
        Me.Size = New System.Drawing.Size(102, 56)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
