Namespace GUI.MdiChild.AdminSetting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpFaxSetting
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
    Friend WithEvents ctlFaxID As Common.Controls.UCtlAdminText
    Friend WithEvents ctlFaxIdName As Common.Controls.UCtlAdminText
    Friend WithEvents ctlTtiInfo As Common.Controls.UCtlAdminCombo
    Friend WithEvents ctlRtiInfo As Common.Controls.UCtlAdminCombo
    Friend WithEvents ctlDialType As Common.Controls.UCtlAdminCombo
    Friend WithEvents ctlReceiveType As Common.Controls.UCtlAdminCombo
    Friend WithEvents ctlNumberOfReceive As Common.Controls.UCtlAdminText
    Friend WithEvents ctlNumberOfRedial As Common.Controls.UCtlAdminText
    Friend WithEvents ctlIntervalOfRedial As Common.Controls.UCtlAdminText
    Friend WithEvents ctlAutoCircuitChange As Common.Controls.UCtlAdminAutoCircuitChange
    Friend WithEvents ctlAnsweringDevice As Common.Controls.UCtlAdminOnOff
    Friend WithEvents ctlSoundEnable As Common.Controls.UCtlAdminOnOff
    Friend WithEvents ctlSoundVolume As Common.Controls.UCtlAdminText
    Friend WithEvents lblError As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ctlFaxID = New Common.Controls.UCtlAdminText()
        Me.ctlFaxIdName = New Common.Controls.UCtlAdminText()
        Me.ctlTtiInfo = New Common.Controls.UCtlAdminCombo()
        Me.ctlRtiInfo = New Common.Controls.UCtlAdminCombo()
        Me.ctlDialType = New Common.Controls.UCtlAdminCombo()
        Me.ctlReceiveType = New Common.Controls.UCtlAdminCombo()
        Me.ctlNumberOfReceive = New Common.Controls.UCtlAdminText()
        Me.ctlNumberOfRedial = New Common.Controls.UCtlAdminText()
        Me.ctlIntervalOfRedial = New Common.Controls.UCtlAdminText()
        Me.ctlAutoCircuitChange = New Common.Controls.UCtlAdminAutoCircuitChange()
        Me.ctlAnsweringDevice = New Common.Controls.UCtlAdminOnOff()
        Me.ctlSoundEnable = New Common.Controls.UCtlAdminOnOff()
        Me.ctlSoundVolume = New Common.Controls.UCtlAdminText()
        Me.lblError = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(512, 23)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Fax setting"
        '
        'ctlFaxID
        '
        Me.ctlFaxID.Caption = "Fax ID"
        Me.ctlFaxID.Location = New System.Drawing.Point(8, 36)
        Me.ctlFaxID.Name = "ctlFaxID"
        Me.ctlFaxID.Size = New System.Drawing.Size(480, 24)
        Me.ctlFaxID.TabIndex = 1
        Me.ctlFaxID.Visible = False
        '
        'ctlFaxIdName
        '
        Me.ctlFaxIdName.Caption = "Fax ID name"
        Me.ctlFaxIdName.Location = New System.Drawing.Point(8, 64)
        Me.ctlFaxIdName.Name = "ctlFaxIdName"
        Me.ctlFaxIdName.Size = New System.Drawing.Size(480, 24)
        Me.ctlFaxIdName.TabIndex = 2
        Me.ctlFaxIdName.Visible = False
        '
        'ctlTtiInfo
        '
        Me.ctlTtiInfo.Caption = "Sender record (TTI)"
        Me.ctlTtiInfo.Location = New System.Drawing.Point(8, 92)
        Me.ctlTtiInfo.Name = "ctlTtiInfo"
        Me.ctlTtiInfo.Size = New System.Drawing.Size(480, 24)
        Me.ctlTtiInfo.TabIndex = 3
        Me.ctlTtiInfo.Visible = False
        '
        'ctlRtiInfo
        '
        Me.ctlRtiInfo.Caption = "Receiver record (RTI)"
        Me.ctlRtiInfo.Location = New System.Drawing.Point(8, 120)
        Me.ctlRtiInfo.Name = "ctlRtiInfo"
        Me.ctlRtiInfo.Size = New System.Drawing.Size(480, 24)
        Me.ctlRtiInfo.TabIndex = 4
        Me.ctlRtiInfo.Visible = False
        '
        'ctlDialType
        '
        Me.ctlDialType.Caption = "Dial type"
        Me.ctlDialType.Location = New System.Drawing.Point(8, 148)
        Me.ctlDialType.Name = "ctlDialType"
        Me.ctlDialType.Size = New System.Drawing.Size(480, 24)
        Me.ctlDialType.TabIndex = 5
        Me.ctlDialType.Visible = False
        '
        'ctlReceiveType
        '
        Me.ctlReceiveType.Caption = "Receive type"
        Me.ctlReceiveType.Location = New System.Drawing.Point(8, 176)
        Me.ctlReceiveType.Name = "ctlReceiveType"
        Me.ctlReceiveType.Size = New System.Drawing.Size(480, 24)
        Me.ctlReceiveType.TabIndex = 6
        Me.ctlReceiveType.Visible = False
        '
        'ctlNumberOfReceive
        '
        Me.ctlNumberOfReceive.Caption = "Rings before answering"
        Me.ctlNumberOfReceive.Location = New System.Drawing.Point(8, 204)
        Me.ctlNumberOfReceive.Name = "ctlNumberOfReceive"
        Me.ctlNumberOfReceive.Size = New System.Drawing.Size(480, 24)
        Me.ctlNumberOfReceive.TabIndex = 7
        Me.ctlNumberOfReceive.Visible = False
        '
        'ctlNumberOfRedial
        '
        Me.ctlNumberOfRedial.Caption = "Redial count"
        Me.ctlNumberOfRedial.Location = New System.Drawing.Point(8, 232)
        Me.ctlNumberOfRedial.Name = "ctlNumberOfRedial"
        Me.ctlNumberOfRedial.Size = New System.Drawing.Size(480, 24)
        Me.ctlNumberOfRedial.TabIndex = 8
        Me.ctlNumberOfRedial.Visible = False
        '
        'ctlIntervalOfRedial
        '
        Me.ctlIntervalOfRedial.Caption = "Redial interval (min.)"
        Me.ctlIntervalOfRedial.Location = New System.Drawing.Point(8, 260)
        Me.ctlIntervalOfRedial.Name = "ctlIntervalOfRedial"
        Me.ctlIntervalOfRedial.Size = New System.Drawing.Size(480, 24)
        Me.ctlIntervalOfRedial.TabIndex = 9
        Me.ctlIntervalOfRedial.Visible = False
        '
        'ctlAutoCircuitChange
        '
        Me.ctlAutoCircuitChange.Caption = "Fax/telephone switch"
        Me.ctlAutoCircuitChange.Location = New System.Drawing.Point(8, 288)
        Me.ctlAutoCircuitChange.Name = "ctlAutoCircuitChange"
        Me.ctlAutoCircuitChange.Size = New System.Drawing.Size(480, 24)
        Me.ctlAutoCircuitChange.TabIndex = 10
        Me.ctlAutoCircuitChange.Visible = False
        '
        'ctlAnsweringDevice
        '
        Me.ctlAnsweringDevice.Caption = "Answering device"
        Me.ctlAnsweringDevice.Location = New System.Drawing.Point(8, 316)
        Me.ctlAnsweringDevice.Name = "ctlAnsweringDevice"
        Me.ctlAnsweringDevice.Size = New System.Drawing.Size(480, 24)
        Me.ctlAnsweringDevice.TabIndex = 11
        Me.ctlAnsweringDevice.Visible = False
        '
        'ctlSoundEnable
        '
        Me.ctlSoundEnable.Caption = "Line monitor sound"
        Me.ctlSoundEnable.Location = New System.Drawing.Point(8, 344)
        Me.ctlSoundEnable.Name = "ctlSoundEnable"
        Me.ctlSoundEnable.Size = New System.Drawing.Size(480, 24)
        Me.ctlSoundEnable.TabIndex = 12
        Me.ctlSoundEnable.Visible = False
        '
        'ctlSoundVolume
        '
        Me.ctlSoundVolume.Caption = "Line monitor volume"
        Me.ctlSoundVolume.Location = New System.Drawing.Point(8, 372)
        Me.ctlSoundVolume.Name = "ctlSoundVolume"
        Me.ctlSoundVolume.Size = New System.Drawing.Size(480, 24)
        Me.ctlSoundVolume.TabIndex = 13
        Me.ctlSoundVolume.Visible = False
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(8, 404)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(512, 62)
        Me.lblError.TabIndex = 14
        '
        'MfpFaxSetting
        '
        Me.AutoScroll = True
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.ctlSoundVolume)
        Me.Controls.Add(Me.ctlSoundEnable)
        Me.Controls.Add(Me.ctlAnsweringDevice)
        Me.Controls.Add(Me.ctlAutoCircuitChange)
        Me.Controls.Add(Me.ctlIntervalOfRedial)
        Me.Controls.Add(Me.ctlNumberOfRedial)
        Me.Controls.Add(Me.ctlNumberOfReceive)
        Me.Controls.Add(Me.ctlReceiveType)
        Me.Controls.Add(Me.ctlDialType)
        Me.Controls.Add(Me.ctlRtiInfo)
        Me.Controls.Add(Me.ctlTtiInfo)
        Me.Controls.Add(Me.ctlFaxIdName)
        Me.Controls.Add(Me.ctlFaxID)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "MfpFaxSetting"
        Me.Size = New System.Drawing.Size(529, 500)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
