Namespace GUI.Main
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDeviceView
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadFromDevice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWriteToDevice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileImportFromFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileImportFromLDAP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileImportFromDevice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileImportFromFileAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportTrack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportAddress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExportAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditModify As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditRemove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents mnuListColumnSetting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditLine3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingLimit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingLimitTrack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingLimitUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearCounter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearCounterTrack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearCounterUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAuthSetting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAuthModeChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAuthCounterDivisionChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbbrSetting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddressSettingClear As System.Windows.Forms.MenuItem
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnLoad_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnWrite_AcsD As System.Windows.Forms.Button
    Friend WithEvents tvwFunction As System.Windows.Forms.TreeView
    Friend WithEvents splFunction As System.Windows.Forms.Splitter
    Friend WithEvents pnlView As System.Windows.Forms.Panel

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuLoadFromDevice = New System.Windows.Forms.MenuItem()
        Me.mnuWriteToDevice = New System.Windows.Forms.MenuItem()
        Me.mnuFileLine1 = New System.Windows.Forms.MenuItem()
        Me.mnuFileImport = New System.Windows.Forms.MenuItem()
        Me.mnuFileImportFromFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileImportFromLDAP = New System.Windows.Forms.MenuItem()
        Me.mnuFileImportFromDevice = New System.Windows.Forms.MenuItem()
        Me.mnuFileImportFromFileAll = New System.Windows.Forms.MenuItem()
        Me.mnuFileExport = New System.Windows.Forms.MenuItem()
        Me.mnuFileExportTrack = New System.Windows.Forms.MenuItem()
        Me.mnuFileExportUser = New System.Windows.Forms.MenuItem()
        Me.mnuFileExportAddress = New System.Windows.Forms.MenuItem()
        Me.mnuFileExportAll = New System.Windows.Forms.MenuItem()
        Me.mnuFileLine2 = New System.Windows.Forms.MenuItem()
        Me.mnuFileClose = New System.Windows.Forms.MenuItem()
        Me.mnuEdit = New System.Windows.Forms.MenuItem()
        Me.mnuEditAdd = New System.Windows.Forms.MenuItem()
        Me.mnuEditModify = New System.Windows.Forms.MenuItem()
        Me.mnuEditRemove = New System.Windows.Forms.MenuItem()
        Me.mnuEditLine1 = New System.Windows.Forms.MenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.MenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.MenuItem()
        Me.mnuEditLine2 = New System.Windows.Forms.MenuItem()
        Me.mnuEditSearch = New System.Windows.Forms.MenuItem()
        Me.mnuEditSetDefault = New System.Windows.Forms.MenuItem()
        Me.mnuListColumnSetting = New System.Windows.Forms.MenuItem()
        Me.mnuEditLine3 = New System.Windows.Forms.MenuItem()
        Me.mnuSettingLimit = New System.Windows.Forms.MenuItem()
        Me.mnuSettingLimitTrack = New System.Windows.Forms.MenuItem()
        Me.mnuSettingLimitUser = New System.Windows.Forms.MenuItem()
        Me.mnuClearCounter = New System.Windows.Forms.MenuItem()
        Me.mnuClearCounterTrack = New System.Windows.Forms.MenuItem()
        Me.mnuClearCounterUser = New System.Windows.Forms.MenuItem()
        Me.mnuAuthSetting = New System.Windows.Forms.MenuItem()
        Me.mnuAuthModeChange = New System.Windows.Forms.MenuItem()
        Me.mnuAuthCounterDivisionChange = New System.Windows.Forms.MenuItem()
        Me.mnuAbbrSetting = New System.Windows.Forms.MenuItem()
        Me.mnuAddressSettingClear = New System.Windows.Forms.MenuItem()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnLoad_AcsD = New System.Windows.Forms.Button()
        Me.btnWrite_AcsD = New System.Windows.Forms.Button()
        Me.tvwFunction = New System.Windows.Forms.TreeView()
        Me.splFunction = New System.Windows.Forms.Splitter()
        Me.pnlView = New System.Windows.Forms.Panel()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLoadFromDevice, Me.mnuWriteToDevice, Me.mnuFileLine1, Me.mnuFileImport, Me.mnuFileExport, Me.mnuFileLine2, Me.mnuFileClose})
        Me.mnuFile.Text = "&File"
        '
        'mnuLoadFromDevice
        '
        Me.mnuLoadFromDevice.Index = 0
        Me.mnuLoadFromDevice.Text = "&Load from device"
        '
        'mnuWriteToDevice
        '
        Me.mnuWriteToDevice.Index = 1
        Me.mnuWriteToDevice.Text = "&Write to device"
        '
        'mnuFileLine1
        '
        Me.mnuFileLine1.Index = 2
        Me.mnuFileLine1.Text = "-"
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Index = 3
        Me.mnuFileImport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileImportFromFile, Me.mnuFileImportFromLDAP, Me.mnuFileImportFromDevice, Me.mnuFileImportFromFileAll})
        Me.mnuFileImport.Text = "&Import"
        '
        'mnuFileImportFromFile
        '
        Me.mnuFileImportFromFile.Index = 0
        Me.mnuFileImportFromFile.Text = "From &file..."
        '
        'mnuFileImportFromLDAP
        '
        Me.mnuFileImportFromLDAP.Index = 1
        Me.mnuFileImportFromLDAP.Text = "From &LDAP..."
        '
        'mnuFileImportFromDevice
        '
        Me.mnuFileImportFromDevice.Index = 2
        Me.mnuFileImportFromDevice.Text = "From &older device..."
        '
        'mnuFileImportFromFileAll
        '
        Me.mnuFileImportFromFileAll.Index = 3
        Me.mnuFileImportFromFileAll.Text = "&All from backup file..."
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Index = 4
        Me.mnuFileExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExportTrack, Me.mnuFileExportUser, Me.mnuFileExportAddress, Me.mnuFileExportAll})
        Me.mnuFileExport.Text = "&Export"
        '
        'mnuFileExportTrack
        '
        Me.mnuFileExportTrack.Index = 0
        Me.mnuFileExportTrack.Text = "&Accounts..."
        '
        'mnuFileExportUser
        '
        Me.mnuFileExportUser.Index = 1
        Me.mnuFileExportUser.Text = "&Users..."
        '
        'mnuFileExportAddress
        '
        Me.mnuFileExportAddress.Index = 2
        Me.mnuFileExportAddress.Text = "&Speed dials..."
        '
        'mnuFileExportAll
        '
        Me.mnuFileExportAll.Index = 3
        Me.mnuFileExportAll.Text = "A&ll to backup file..."
        '
        'mnuFileLine2
        '
        Me.mnuFileLine2.Index = 5
        Me.mnuFileLine2.Text = "-"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Index = 6
        Me.mnuFileClose.Text = "&Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditAdd, Me.mnuEditModify, Me.mnuEditRemove, Me.mnuEditLine1, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditLine2, Me.mnuEditSearch, Me.mnuEditSetDefault, Me.mnuListColumnSetting, Me.mnuEditLine3, Me.mnuSettingLimit, Me.mnuClearCounter, Me.mnuAuthSetting, Me.mnuAbbrSetting})
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdd
        '
        Me.mnuEditAdd.Index = 0
        Me.mnuEditAdd.Text = "&Add..."
        '
        'mnuEditModify
        '
        Me.mnuEditModify.Index = 1
        Me.mnuEditModify.Text = "&Modify..."
        '
        'mnuEditRemove
        '
        Me.mnuEditRemove.Index = 2
        Me.mnuEditRemove.Text = "&Remove"
        '
        'mnuEditLine1
        '
        Me.mnuEditLine1.Index = 3
        Me.mnuEditLine1.Text = "-"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Index = 4
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Index = 5
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuEditLine2
        '
        Me.mnuEditLine2.Index = 6
        Me.mnuEditLine2.Text = "-"
        '
        'mnuEditSearch
        '
        Me.mnuEditSearch.Index = 7
        Me.mnuEditSearch.Text = "&Search..."
        '
        'mnuEditSetDefault
        '
        Me.mnuEditSetDefault.Index = 8
        Me.mnuEditSetDefault.Text = "Set &default"
        '
        'mnuListColumnSetting
        '
        Me.mnuListColumnSetting.Index = 9
        Me.mnuListColumnSetting.Text = "List c&olumns..."
        '
        'mnuEditLine3
        '
        Me.mnuEditLine3.Index = 10
        Me.mnuEditLine3.Text = "-"
        '
        'mnuSettingLimit
        '
        Me.mnuSettingLimit.Index = 11
        Me.mnuSettingLimit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSettingLimitTrack, Me.mnuSettingLimitUser})
        Me.mnuSettingLimit.Text = "&Limit setting"
        '
        'mnuSettingLimitTrack
        '
        Me.mnuSettingLimitTrack.Index = 0
        Me.mnuSettingLimitTrack.Text = "&Accounts..."
        '
        'mnuSettingLimitUser
        '
        Me.mnuSettingLimitUser.Index = 1
        Me.mnuSettingLimitUser.Text = "&Users..."
        '
        'mnuClearCounter
        '
        Me.mnuClearCounter.Index = 12
        Me.mnuClearCounter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClearCounterTrack, Me.mnuClearCounterUser})
        Me.mnuClearCounter.Text = "Counter c&lear"
        '
        'mnuClearCounterTrack
        '
        Me.mnuClearCounterTrack.Index = 0
        Me.mnuClearCounterTrack.Text = "&Accounts..."
        '
        'mnuClearCounterUser
        '
        Me.mnuClearCounterUser.Index = 1
        Me.mnuClearCounterUser.Text = "&Users..."
        '
        'mnuAuthSetting
        '
        Me.mnuAuthSetting.Index = 13
        Me.mnuAuthSetting.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAuthModeChange, Me.mnuAuthCounterDivisionChange})
        Me.mnuAuthSetting.Text = "A&uthentication"
        '
        'mnuAuthModeChange
        '
        Me.mnuAuthModeChange.Index = 0
        Me.mnuAuthModeChange.Text = "Change &mode..."
        '
        'mnuAuthCounterDivisionChange
        '
        Me.mnuAuthCounterDivisionChange.Index = 1
        Me.mnuAuthCounterDivisionChange.Text = "Change counter &division..."
        '
        'mnuAbbrSetting
        '
        Me.mnuAbbrSetting.Index = 14
        Me.mnuAbbrSetting.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddressSettingClear})
        Me.mnuAbbrSetting.Text = "Add&ress book"
        '
        'mnuAddressSettingClear
        '
        Me.mnuAddressSettingClear.Index = 0
        Me.mnuAddressSettingClear.Text = "&Clear all..."
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnWrite_AcsD)
        Me.pnlButton.Controls.Add(Me.btnLoad_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButton.Location = New System.Drawing.Point(0, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(760, 36)
        Me.pnlButton.TabIndex = 0
        '
        'btnLoad_AcsD
        '
        Me.btnLoad_AcsD.Location = New System.Drawing.Point(8, 6)
        Me.btnLoad_AcsD.Name = "btnLoad_AcsD"
        Me.btnLoad_AcsD.Size = New System.Drawing.Size(140, 24)
        Me.btnLoad_AcsD.TabIndex = 0
        Me.btnLoad_AcsD.Tag = "Button_LoadFromDevice"
        Me.btnLoad_AcsD.Text = "Load from device"
        '
        'btnWrite_AcsD
        '
        Me.btnWrite_AcsD.Location = New System.Drawing.Point(156, 6)
        Me.btnWrite_AcsD.Name = "btnWrite_AcsD"
        Me.btnWrite_AcsD.Size = New System.Drawing.Size(140, 24)
        Me.btnWrite_AcsD.TabIndex = 1
        Me.btnWrite_AcsD.Tag = "Button_WriteToDevice"
        Me.btnWrite_AcsD.Text = "Write to device"
        '
        'tvwFunction
        '
        Me.tvwFunction.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvwFunction.HideSelection = False
        Me.tvwFunction.Location = New System.Drawing.Point(0, 36)
        Me.tvwFunction.Name = "tvwFunction"
        Me.tvwFunction.Size = New System.Drawing.Size(224, 444)
        Me.tvwFunction.TabIndex = 1
        '
        'splFunction
        '
        Me.splFunction.Location = New System.Drawing.Point(224, 36)
        Me.splFunction.Name = "splFunction"
        Me.splFunction.Size = New System.Drawing.Size(4, 444)
        Me.splFunction.TabIndex = 2
        Me.splFunction.TabStop = False
        '
        'pnlView
        '
        Me.pnlView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlView.Location = New System.Drawing.Point(228, 36)
        Me.pnlView.Name = "pnlView"
        Me.pnlView.Size = New System.Drawing.Size(532, 444)
        Me.pnlView.TabIndex = 3
        '
        'FDeviceView
        '
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.pnlView)
        Me.Controls.Add(Me.splFunction)
        Me.Controls.Add(Me.tvwFunction)
        Me.Controls.Add(Me.pnlButton)
        Me.Menu = Me.mnuMain
        Me.Name = "FDeviceView"
        Me.Text = "Device"
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
