' Edits the communication settings of a program key in a modal dialog: notification email, file
' name, email subject and content, and, for fax send groups, F-code, password send and timed send.
' The caller assigns EditProgramKey and OriginalProgramKey before the form loads. On Load,
' ObjectToGUI copies the edit key into the detail controls and builds one list row per setting,
' marking each row whose value differs from the original key. Each row and its control point to
' each other: the row's Tag holds the setting type, and the control's Tag holds the row index,
' which drives selection, change marks and error placement. On OK, GUIToObject writes the controls
' back into the edit key, then field validation and the disabled-combination check run, and the
' dialog closes with OK only when both pass.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.DisableCombination
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.Setting.Address.ProgramKey.Detail
''' <summary>
''' The list view lstSetting works as an index of settings. Selecting a row shows the matching
''' detail control, and all detail controls share one filled area. The
''' rdoEntryOn_Acs/rdoEntryFalse_Acs pair switches the whole editing area on or off.
''' </summary>
Public Class FCommunicationSetting
    Inherits System.Windows.Forms.Form
    '--------------------------------------------------------------
    ' General definitio
    '--------------------------------------------------------------
    Const SCROLLBAR_WIDTH As Integer = 22

    ''' <summary>
    ''' Column indexes of a row. The status mark is the item's own text (index 0), and
    ''' CreateViewSubItem adds sub-items in this same order, so these values must stay in line with
    ''' the Columns.Add order in InitListView.
    ''' </summary>
    Const COLUMN_STATUS As Integer = 0
    Const COLUMN_SUBJECT As Integer = 1
    Const COLUMN_ITEM As Integer = 2
    Const COLUMN_VALUE As Integer = 3
    Const COLUMN_RESULT As Integer = 4

    ''' <summary>
    ''' The key being edited. GUIToObject writes into this object on every OK click before
    ''' validation, so it is already changed when errors keep the dialog open.
    ''' </summary>
    Private myEditProgramKey As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
    ''' <summary>
    ''' The baseline key. GetDefaultData compares against it to set each row's change mark, and
    ''' InitObject copies notification and email fields from it when settings are switched off; this
    ''' form only reads it.
    ''' </summary>
    Private myOriginalProgramKey As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Device data that supplies the subject and content choice lists and the abbreviated-dial
    ''' entries read in DispFaxSetting.
    ''' </summary>
    Private myDeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
    ''' <summary>
    ''' Next row index given out by CreateViewSubItem. InitForm resets it to 0, so it matches the
    ''' Items indexes as long as rows are only appended.
    ''' </summary>
    Private myListIndex As Integer
    Private myMessageBox As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library.CMessageBox
    ''' <summary>
    ''' InitializeComponent must run first because myInit styles and measures designer controls. The
    ''' program keys are not set here; the caller must assign both before the form is shown, because
    ''' the Load handler and the row building read them.
    ''' </summary>
    Public Sub New(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice)

        MyBase.New()
        InitializeComponent()
        myInit(_Parent, _ParameterInfo, _DeviceInfo)

    End Sub

    ''' <summary>
    ''' Must be assigned before Load, because the Load handler writes IsEnableCommunicationSetting
    ''' on it and ObjectToGUI reads every field from it.
    ''' </summary>
    Public Property EditProgramKey() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
        Get
            Return myEditProgramKey
        End Get
        Set(Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey)
            myEditProgramKey = Value

        End Set
    End Property

    ''' <summary>
    ''' Must also be assigned before Load, because GetDefaultData reads it for every row's change
    ''' mark.
    ''' </summary>
    Public Property OriginalProgramKey() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey
        Get
            Return myOriginalProgramKey
        End Get
        Set(Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey)
            myOriginalProgramKey = Value
        End Set
    End Property


    ''' <summary>
    ''' Sets up everything that does not depend on the program keys. Rows are built later, on Load,
    ''' once both keys have been assigned.
    ''' </summary>
    Private Sub myInit(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice)
        Me.myParameterInfo = _ParameterInfo
        Me.myDeviceInfo = _DeviceInfo
        myMessageBox = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library.CMessageBox(Me.myParameterInfo.MessageBoxTitle)

        ' Applies the shared dialog style at the 600x440 size and wires OK, Cancel, the tooltip
        ' and the help provider; lnkHelp later opens the same hlpScanSetting.
        CFormUtility.SetFormStyle(Me, _
                                  CFormUtility.FormSizeType.Size_600_440, _
                                  btnOK, _
                                  btnCancel, _
                                  Nothing, _
                                  ttpScanSetting, _
                                  hlpScanSetting, _
                                  Me.myParameterInfo.HelpFolderPath, _
                                  True, _
                                  False, _
                                  True)

        CFormUtility.SetFormPosition(_Parent, Me)

        InitControl()

        ' All detail controls are docked before any row exists, so whichever one a selection makes
        ' visible fills the area.
        AllInitialize()

        ' Columns are created here. InitListView appends columns rather than replacing them, so a
        ' second call would add another set of five.
        InitListView(SCROLLBAR_WIDTH)

        ' The combination error box starts hidden; only btnOK_Click shows it, when the
        ' disabled-combination check fails.
        Me.VisibleCombinationErrorList(False)

    End Sub

    ''' <summary>
    ''' Splits the usable width into 10, 10, 15 and 30 percent, and the Result column takes whatever
    ''' is left, so rounding never leaves a gap. For example, a list 500 wide gives 478 usable: 47.8
    ''' rounds to 48 twice, 71.7 to 72 and 143.4 to 143, and Result gets 478 - 311 = 167.
    ''' </summary>
    Public Sub InitListView(ByVal intScrollBarWidth As Integer)

        Dim dblListWidth As Double = lstSetting.Width - intScrollBarWidth
        Dim intColumnStatus As Integer = dblListWidth * 0.1
        Dim intColumnSubject As Integer = dblListWidth * 0.1
        Dim intColumnItem As Integer = dblListWidth * 0.15
        Dim intColumnValue As Integer = dblListWidth * 0.3
        Dim intColumnResult As Integer = dblListWidth - (intColumnStatus + intColumnSubject + intColumnItem + intColumnValue)

        With Me.lstSetting
            ' BeginUpdate and EndUpdate group the property and column changes into a single
            ' repaint.
            .BeginUpdate()
            .View = View.Details
            .MultiSelect = False
            .GridLines = True
            .CheckBoxes = False
            .HideSelection = False
            ' Headers cannot be clicked, so rows keep their build order, which the index stored in
            ' each control's Tag depends on.
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .FullRowSelect = True
            .HoverSelection = False

            .Columns.Add(GetResource("ColumnName_Status"), intColumnStatus, HorizontalAlignment.Left)
            .Columns.Add(GetResource("ColumnName_Subject"), intColumnSubject, HorizontalAlignment.Left)
            .Columns.Add(GetResource("ColumnName_Item"), intColumnItem, HorizontalAlignment.Left)
            .Columns.Add(GetResource("ColumnName_Value"), intColumnValue, HorizontalAlignment.Left)
            .Columns.Add(GetResource("ColumnName_Result"), intColumnResult, HorizontalAlignment.Left)
            .EndUpdate()
        End With

    End Sub
    ''' <summary>
    ''' Looks up a localized string by key; captions, column titles, change marks and error texts in
    ''' this form go through it.
    ''' </summary>
    Private Function GetResource(ByVal strResource As String) As String
        Return DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library.CResource.GetResource(strResource, "", "")
    End Function

    ''' <summary>
    ''' Builds the list rows. It must run after the detail controls hold their values, because each
    ''' row's status and value columns are read from the controls. It resets myListIndex so row
    ''' indexes start at 0.
    ''' </summary>
    Private Sub InitForm()
        Me.myListIndex = 0
        Me.DispCommonSetting()
        Me.DispFaxSetting()
    End Sub

    ''' <summary>
    ''' Adds the four rows shown for every send group, in a fixed order, so they always get row
    ''' indexes 0 to 3.
    ''' </summary>
    Private Sub DispCommonSetting()
        Dim strTitle As String = GetResource("ColumnTitleName_Common")

        Me.CreateViewSubItem(strTitle, GetResource("ColumnName_EmailDest"), CConst.TypeProgramKey.ctlEmail)
        Me.CreateViewSubItem(strTitle, GetResource("ColumnName_FileName"), CConst.TypeProgramKey.ctlFileName)
        Me.CreateViewSubItem(strTitle, GetResource("ColumnName_EmailTitle"), CConst.TypeProgramKey.ctlEmailTitle)
        Me.CreateViewSubItem(strTitle, GetResource("ColumnName_EmailContent"), CConst.TypeProgramKey.ctlEmailContent)
    End Sub
    ''' <summary>
    ''' Adds the fax-only rows, so a non-fax program key shows just the four common rows. At most
    ''' three rows are added here (F-code, password and timed send), for at most seven in total.
    ''' </summary>
    Private Sub DispFaxSetting()
        Dim strTitle As String = GetResource("ColumnTitleName_Fax")
        If myEditProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then

            ' F-code and password rows are listed only when the target model is Monochrome.
            If myEditProgramKey.WhatIsMyTargetModel = CEnumDefine.TargetModelType.Monochrome Then
                Me.CreateViewSubItem(strTitle, GetResource("ColumnName_FCode"), CConst.TypeProgramKey.ctlFCode)
                Me.CreateViewSubItem(strTitle, GetResource("ColumnName_FCodePassWord"), CConst.TypeProgramKey.ctlPassWordSend)
            End If

            ' Timed send is listed for direct fax and IP-address fax modes. For an
            ' abbreviated-dial key it depends on the entry the key refers to, and any other send
            ' mode gets no timer row.
            Select Case myEditProgramKey.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Fax, CEnumDefine.SendModeType.IPAddressFax
                    Me.CreateViewSubItem(strTitle, GetResource("ColumnName_TimeSend"), CConst.TypeProgramKey.ctlTime)
                Case CEnumDefine.SendModeType.Abbr
                    ' AbbrNo is a 1-based number stored as text, so entry 5 is read from
                    ' AbbrCollection(4). CInt throws on non-numeric text, and the index must exist
                    ' in the collection.
                    Dim strAbbrNo As String = myEditProgramKey.SendConfiguration.AddressInfo.AbbrNo
                    With myDeviceInfo.DeviceData.Address.AbbrCollection(CInt(strAbbrNo) - 1)
                        ' Compared as the exact text "Fax", so case and spacing must match.
                        If .SendConfiguration.AddressInfo.SendMode = "Fax" Then
                            Me.CreateViewSubItem(strTitle, GetResource("ColumnName_TimeSend"), CConst.TypeProgramKey.ctlTime)
                        End If
                    End With
            End Select

        End If

    End Sub


    ''' <summary>
    ''' Adds one row and links it with its detail control. The status is the change mark from
    ''' comparing the control's current value with the original key's value. The row's Tag keeps the
    ''' setting type for the selection handler, and the control's Tag keeps the row index as a
    ''' string for the change and error handlers.
    ''' </summary>
    Private Sub CreateViewSubItem(ByVal strTitle As String, _
                                  ByVal strName As String, _
                                  ByVal enmType As CConst.TypeProgramKey)
        Dim strData As String
        Dim strDefaultData As String
        Dim strDisplayValue As String

        strData = Me.GetDisplayData(enmType)
        strDefaultData = Me.GetDefaultData(enmType)
        strDisplayValue = Me.GetDisplayValue(enmType)

        ' Items.Add sets the item text, which becomes column 0 (status). The four sub-items follow
        ' as columns 1 to 4, and Result stays empty until validation fills it.
        With Me.lstSetting.Items.Add(GetEditMode(strData, strDefaultData))
            With .SubItems
                .Add(strTitle)
                .Add(strName)
                .Add(strDisplayValue)
                .Add("")
            End With
            .Tag = enmType
        End With
        ' GetControl returns Nothing for a type it does not map, and that would fail here, so
        ' every type passed in must have a control.
        With Me.GetControl(enmType)
            .Tag = Me.myListIndex.ToString
            Me.myListIndex += 1
        End With
    End Sub

    ''' <summary>
    ''' Maps a setting type to its detail control. Unmapped types fall through Case Else to Nothing.
    ''' </summary>
    Public Function GetControl(ByVal enmType As CConst.TypeProgramKey) As Control
        Select Case enmType
            Case CConst.TypeProgramKey.ctlEmail
                Return ctlEmail
            Case CConst.TypeProgramKey.ctlFileName
                Return ctlFileName
            Case CConst.TypeProgramKey.ctlEmailTitle
                Return ctlEmailTitle
            Case CConst.TypeProgramKey.ctlEmailContent
                Return ctlEmailContent
            Case CConst.TypeProgramKey.ctlQuickSend
                Return ctlQuickSend
            Case CConst.TypeProgramKey.ctlPollingSend
                Return ctlPollingSend
            Case CConst.TypeProgramKey.ctlFCode
                Return ctlFCode
            Case CConst.TypeProgramKey.ctlPassWordSend
                Return ctlPasswordSend
            Case CConst.TypeProgramKey.ctlTime
                Return ctlTime
            Case Else
        End Select
        Return Nothing
    End Function

    '==========================================================
    'Member     :[ObjectToGUI]
    'Function   :[copy Device Information Class to dialog]
    'Argument   :[]
    'Return     :[]
    '==========================================================
    Private Sub ObjectToGUI()
        ' Loads the edit key into the detail controls, then builds the rows from them, then sets
        ' the on/off radios, and only after that attaches the change handlers.
        Me.InitCombo()

        With Me.myEditProgramKey
            With .SendConfiguration
                ' The subject and content controls receive the stored number together with the
                ' device's subject and content lists to choose from.
                ctlEmail.SetData(.NotificationMode.IsNotification, .NotificationMode.EmailMode.ToInfo)
                ctlEmailTitle.SetData(.EmailInfo.SubjectNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList)
                ctlEmailContent.SetData(.EmailInfo.ContentsNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList)

            End With

            With .JobCommonConfiguration.JobInfo
                ctlFileName.SetData(.JobName)
            End With

            With .FaxConfiguration.FaxSendMode
                ctlQuickSend.SetData(.IsQuickSend)
                ctlPollingSend.SetData(.IsPollingSend)
                ' The stored TxPWD is shown only when its feature is on. Password send and F-code
                ' both read this single TxPWD field.
                If .IsPasswordSend = True Then
                    ctlPasswordSend.SetData(.IsPasswordSend, .TxPWD)
                Else
                    ctlPasswordSend.SetData(.IsPasswordSend, "")
                End If

                If .IsFCode = True Then
                    Me.ctlFCode.SetData(.IsFCode, .TxSUB, .TxPWD)
                Else
                    Me.ctlFCode.SetData(.IsFCode, .TxSUB, "")
                End If

                Me.ctlTime.SetData(.Timer.IsEnable, .Timer.TimeAccessValue.Hour, .Timer.TimeAccessValue.Minute)

            End With
            ' Rows are built only after every SetData call above, because CreateViewSubItem reads
            ' each control's current value and text.
            Me.InitForm()

            ' Setting Checked raises the radios' CheckedChanged handlers, which already call
            ' SetEnableSetting. The explicit call below covers the case where the checked state
            ' did not change.
            Me.rdoEntryOn_Acs.Checked = .IsEnableCommunicationSetting
            Me.rdoEntryFalse_Acs.Checked = Not .IsEnableCommunicationSetting

            Me.SetEnableSetting(.IsEnableCommunicationSetting)

            ' Handlers are attached last, after the rows and control Tags exist, so any
            ' DataChanged raised while loading the values above does not reach DataChengedProcess
            ' on the first load.
            Me.AddHandlerProcess()

        End With
    End Sub

    ''' <summary>
    ''' Switches the list between normal and greyed colors, and enables or disables the title, list
    ''' and detail panel together.
    ''' </summary>
    Private Sub SetEnableSetting(ByVal blnEnabled As Boolean)

        ' ボタン制御
        With Me.lstSetting
            If blnEnabled Then
                .BackColor = System.Drawing.SystemColors.Window
                .ForeColor = System.Drawing.SystemColors.WindowText
                .GridLines = True
                ' When enabling, the first row is selected if nothing is. Through
                ' lstSetting_SelectedIndexChanged, that shows its detail control.
                If .Items.Count > 0 Then
                    If .SelectedItems.Count = 0 Then
                        .Items(0).Selected = True
                    End If
                End If
            Else
                .BackColor = System.Drawing.SystemColors.Control
                .ForeColor = System.Drawing.SystemColors.ControlDark
                .GridLines = False
                ' Deselecting does not hide the visible detail control, because the selection
                ' handler acts only when a row is selected; the panel is disabled below instead.
                If .SelectedItems.Count > 0 Then
                    .SelectedItems(0).Selected = False
                Else
                    .Items(0).Selected = True
                End If
            End If
        End With

        Me.lblTitle.Enabled = blnEnabled
        Me.lstSetting.Enabled = blnEnabled
        Me.pnlSetting.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' Used when settings are switched off. It restores the notification flag, the notification
    ''' address and the email subject and content numbers from the original key into
    ''' objEditProgramKey.
    ''' </summary>
    Private Sub InitObject(ByVal objEditProgramKey As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey)

        With objEditProgramKey

            With .SendConfiguration
                With .NotificationMode
                    .IsNotification = Me.myOriginalProgramKey.SendConfiguration.NotificationMode.IsNotification
                    .EmailMode.ToInfo = Me.myOriginalProgramKey.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With
                With .EmailInfo
                    .SubjectNo = Me.myOriginalProgramKey.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = Me.myOriginalProgramKey.SendConfiguration.EmailInfo.ContentsNo
                End With
            End With

            With .JobCommonConfiguration.JobInfo
                .JobName = objEditProgramKey.JobCommonConfiguration.JobInfo.JobName
            End With

            With .FaxConfiguration.FaxSendMode
                .IsQuickSend = objEditProgramKey.FaxConfiguration.FaxSendMode.IsQuickSend
                .IsPollingSend = objEditProgramKey.FaxConfiguration.FaxSendMode.IsPollingSend
                .IsPasswordSend = objEditProgramKey.FaxConfiguration.FaxSendMode.IsPasswordSend
                .IsFCode = objEditProgramKey.FaxConfiguration.FaxSendMode.IsFCode
                .TxSUB = objEditProgramKey.FaxConfiguration.FaxSendMode.TxSUB
                .TxPWD = objEditProgramKey.FaxConfiguration.FaxSendMode.TxPWD
                With .Timer
                    .IsEnable = objEditProgramKey.FaxConfiguration.FaxSendMode.Timer.IsEnable
                    With .TimeAccessValue
                        .Hour = objEditProgramKey.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        .Minute = objEditProgramKey.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                    End With
                End With
            End With
        End With
    End Sub
    '==========================================================
    'Member     :[GUIToObject]
    'Function   :[copy dialog information to Device Information]
    'Argument   :[]
    'Return     :[]
    '==========================================================
    Private Sub GUIToObject(ByVal objEditProgramKey As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey)

        ' Shared holder for both password readings. TxPWD is one field used by both password send
        ' and F-code, so the later assignment wins.
        Dim strPassword As String = ""

        ' With settings switched off, no control is read: the flag is cleared, and InitObject
        ' restores the email-related fields from the original key before returning.
        If rdoEntryFalse_Acs.Checked Then

            objEditProgramKey.IsEnableCommunicationSetting = False

            Me.InitObject(objEditProgramKey)

            Return

        End If
        With objEditProgramKey
            .IsEnableCommunicationSetting = Me.rdoEntryOn_Acs.Checked
            With .SendConfiguration
                ctlEmail.GetData(.NotificationMode.IsNotification, .NotificationMode.EmailMode.ToInfo)
                ctlEmailTitle.GetData(.EmailInfo.SubjectNo)
                ctlEmailContent.GetData(.EmailInfo.ContentsNo)
            End With

            With .JobCommonConfiguration.JobInfo
                Me.ctlFileName.GetData(.JobName)
            End With

            With .FaxConfiguration.FaxSendMode
                Me.ctlQuickSend.GetData(.IsQuickSend)
                Me.ctlPollingSend.GetData(.IsPollingSend)

                ' TxPWD changes only when the matching flag is on, so a feature that is off leaves
                ' the stored password as it was.
                Me.ctlPasswordSend.GetData(.IsPasswordSend, strPassword)
                If .IsPasswordSend Then
                    .TxPWD = strPassword
                End If

                ' If both password send and F-code are on, the F-code password overwrites the one
                ' written just above. For example, password send "1111" with F-code "2222" leaves
                ' TxPWD = "2222". TxSUB is written from the control whether or not F-code is on.
                Me.ctlFCode.GetData(.IsFCode, .TxSUB, strPassword)
                If .IsFCode Then
                    .TxPWD = strPassword
                End If

                Me.ctlTime.GetData(.Timer.IsEnable, .Timer.TimeAccessValue.Hour, .Timer.TimeAccessValue.Minute)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Returns each control's raw value string, which is compared with the string GetDefaultData
    ''' builds from the original key to set the change mark. Types with no case give an empty
    ''' string.
    ''' </summary>
    Public Function GetDisplayData(ByVal enmType As CConst.TypeProgramKey) As String
        Dim strData As String = ""

        Select Case enmType
            Case CConst.TypeProgramKey.ctlEmail
                strData = Me.ctlEmail.GetValue()
            Case CConst.TypeProgramKey.ctlFileName
                strData = Me.ctlFileName.GetValue()
            Case CConst.TypeProgramKey.ctlEmailTitle
                strData = ctlEmailTitle.GetValue()
            Case CConst.TypeProgramKey.ctlEmailContent
                strData = ctlEmailContent.GetValue()
            Case CConst.TypeProgramKey.ctlQuickSend
                strData = Me.ctlQuickSend.GetValue()
            Case CConst.TypeProgramKey.ctlPollingSend
                strData = Me.ctlPollingSend.GetValue()
            Case CConst.TypeProgramKey.ctlFCode
                strData = Me.ctlFCode.GetValue
            Case CConst.TypeProgramKey.ctlPassWordSend
                strData = Me.ctlPasswordSend.GetValue()
            Case CConst.TypeProgramKey.ctlTime
                strData = Me.ctlTime.GetValue()

            Case Else

        End Select

        Return strData
    End Function

    ''' <summary>
    ''' Builds the comparison string from myOriginalProgramKey. For settings that span several
    ''' fields it uses each control's CreateValueList; quick and polling send use CStr of a Boolean,
    ''' which gives "True" or "False".
    ''' </summary>
    Private Function GetDefaultData(ByVal enmType As CConst.TypeProgramKey) As String
        Dim strData As String = ""

        With Me.myOriginalProgramKey
            Select Case enmType
                Case CConst.TypeProgramKey.ctlEmail
                    strData = Me.ctlEmail.CreateValueList(.SendConfiguration.NotificationMode.IsNotification, .SendConfiguration.NotificationMode.EmailMode.ToInfo)
                Case CConst.TypeProgramKey.ctlFileName
                    strData = .JobCommonConfiguration.JobInfo.JobName
                Case CConst.TypeProgramKey.ctlEmailTitle
                    strData = .SendConfiguration.EmailInfo.SubjectNo
                Case CConst.TypeProgramKey.ctlEmailContent
                    strData = .SendConfiguration.EmailInfo.ContentsNo
                Case CConst.TypeProgramKey.ctlQuickSend
                    strData = CStr(.FaxConfiguration.FaxSendMode.IsQuickSend)
                Case CConst.TypeProgramKey.ctlPollingSend
                    strData = CStr(.FaxConfiguration.FaxSendMode.IsPollingSend)
                Case CConst.TypeProgramKey.ctlFCode
                    strData = ctlFCode.CreateValueList(.FaxConfiguration.FaxSendMode.IsFCode, .FaxConfiguration.FaxSendMode.TxSUB, .FaxConfiguration.FaxSendMode.TxPWD)
                Case CConst.TypeProgramKey.ctlPassWordSend
                    strData = ctlPasswordSend.CreateValueList(.FaxConfiguration.FaxSendMode.IsPasswordSend, .FaxConfiguration.FaxSendMode.TxPWD)
                Case CConst.TypeProgramKey.ctlTime
                    strData = Me.ctlTime.CreateValueList(.FaxConfiguration.FaxSendMode.Timer.IsEnable, .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour, .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute)

                Case Else
            End Select
        End With

        Return strData
    End Function

    ''' <summary>
    ''' Produces the Value column text, passing in the localized placeholders for "no setting" and
    ''' for on/off states.
    ''' </summary>
    Public Function GetDisplayValue(ByVal enmType As CConst.TypeProgramKey) As String
        Dim strDisplayValue As String = ""

        Select Case enmType

            Case CConst.TypeProgramKey.ctlEmail
                strDisplayValue = Me.ctlEmail.GetText(Me.myParameterInfo.MsgFuncNoSetting)
            Case CConst.TypeProgramKey.ctlFileName
                strDisplayValue = Me.ctlFileName.GetText
            Case CConst.TypeProgramKey.ctlEmailTitle
                strDisplayValue = ctlEmailTitle.GetText()
            Case CConst.TypeProgramKey.ctlEmailContent
                strDisplayValue = ctlEmailContent.GetText()
            Case CConst.TypeProgramKey.ctlQuickSend
                strDisplayValue = Me.ctlQuickSend.GetText(Me.myParameterInfo.MsgFuncON, Me.myParameterInfo.MsgFuncOFF)
            Case CConst.TypeProgramKey.ctlPollingSend
                strDisplayValue = Me.ctlPollingSend.GetText(Me.myParameterInfo.MsgFuncON, Me.myParameterInfo.MsgFuncOFF)
            Case CConst.TypeProgramKey.ctlFCode
                strDisplayValue = Me.ctlFCode.GetText(Me.myParameterInfo.MsgFuncOFF)
            Case CConst.TypeProgramKey.ctlPassWordSend
                strDisplayValue = Me.ctlPasswordSend.GetText(Me.myParameterInfo.MsgFuncOFF)
            Case CConst.TypeProgramKey.ctlTime
                strDisplayValue = Me.ctlTime.GetText(Me.myParameterInfo.MsgFuncNoSetting)
            Case Else

        End Select

        Return strDisplayValue

    End Function

    ''' <summary>
    ''' Returns the update mark when the current value differs from the original, or an empty string
    ''' when they are equal. For example, a file name "Scan01" against an original "Scan" is marked,
    ''' and "Scan" against "Scan" is not.
    ''' </summary>
    Private Function GetEditMode(ByVal strValue As String, ByVal strDefaultValue As String) As String

        Try

            If strValue <> strDefaultValue Then
                Return GetResource("EditMode_Update")
            Else
                Return ""
            End If

        Catch ex As Exception

        Finally
        End Try

        Return ""

    End Function


    ''' <summary>
    ''' Hides every detail control, then shows the one whose type is stored in the selected row's
    ''' Tag. With nothing selected, it leaves the current control as it is.
    ''' </summary>
    Private Sub lstSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSetting.SelectedIndexChanged

        If Me.lstSetting.SelectedIndices.Count > 0 Then
            Me.AllOff()
            Select Case CInt(Me.lstSetting.Items(Me.lstSetting.SelectedIndices(0)).Tag)

                Case CConst.TypeProgramKey.ctlEmail
                    Me.ctlEmail.Visible = True

                Case CConst.TypeProgramKey.ctlFileName
                    Me.ctlFileName.Visible = True

                Case CConst.TypeProgramKey.ctlEmailTitle
                    Me.ctlEmailTitle.Visible = True

                Case CConst.TypeProgramKey.ctlEmailContent
                    Me.ctlEmailContent.Visible = True

                Case CConst.TypeProgramKey.ctlQuickSend
                    Me.ctlQuickSend.Visible = True

                Case CConst.TypeProgramKey.ctlPollingSend
                    Me.ctlPollingSend.Visible = True

                Case CConst.TypeProgramKey.ctlFCode
                    Me.ctlFCode.Visible = True

                Case CConst.TypeProgramKey.ctlPassWordSend
                    Me.ctlPasswordSend.Visible = True

                Case CConst.TypeProgramKey.ctlTime
                    Me.ctlTime.Visible = True

                Case Else

            End Select
        End If

    End Sub

    ''' <summary>
    ''' All detail controls share the same filled area, so hiding them all first leaves only the
    ''' selected row's control visible.
    ''' </summary>
    Private Sub AllOff()

        Me.ctlEmail.Visible = False
        Me.ctlFileName.Visible = False
        Me.ctlEmailTitle.Visible = False
        Me.ctlEmailContent.Visible = False
        Me.ctlQuickSend.Visible = False
        Me.ctlPollingSend.Visible = False
        Me.ctlFCode.Visible = False
        Me.ctlPasswordSend.Visible = False
        Me.ctlTime.Visible = False

    End Sub

    ''' <summary>
    ''' Docks each detail control to Fill so they overlap exactly and visibility alone decides which
    ''' one is seen.
    ''' </summary>
    Private Sub AllInitialize()

        Me.ctlEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlFileName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlEmailTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlEmailContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlQuickSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlPollingSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlFCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlPasswordSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTime.Dock = System.Windows.Forms.DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Writes the controls into the edit key, clears earlier results, then runs field validation
    ''' and the disabled-combination check one after the other, so both kinds of errors can show at
    ''' once. Only when neither check fails is DialogResult set to OK, which closes the modal
    ''' dialog; otherwise the form stays open behind an error box.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim IserasureErrormessage As String = ""

        Dim blnInputError As Boolean = False
        Dim strErrorMessage As String = ""

        ' The edit key is changed before validation, so a failed OK still leaves the edited values
        ' in myEditProgramKey.
        Call GUIToObject(myEditProgramKey)

        Dim index As Integer
        ' Every Result cell is cleared first because SetErrorMessage appends, and otherwise errors
        ' from an earlier click would mix with the new ones.
        For index = 0 To Me.lstSetting.Items.Count - 1
            Me.lstSetting.Items(index).SubItems(COLUMN_RESULT).Text = ""
        Next
        VisibleCombinationErrorList(False)
        txtCombiErrorList.Text = ""
        ' On failure, SetErrorMessageControl marks every failing row from Validater.ErrorLists,
        ' and SetFocusErrorControl selects the row and field of the first error.
        If Not CProgramKey.Validator(myEditProgramKey, IserasureErrormessage, "", False) Then
            blnInputError = True
            SetErrorMessageControl()
            SetFocusErrorControl()
        End If

        'ソリューション2期2321/2346要求 start.
        If Not chkDisableCombination(myEditProgramKey, strErrorMessage) Then
            blnInputError = True
            ' The messages come one per line, each ending in a line break.
            txtCombiErrorList.Text = strErrorMessage
            VisibleCombinationErrorList(True)
        End If
        'ソリューション2期2321/2346要求 e n d.

        If blnInputError Then
            ' No DialogResult is set, so the dialog stays open for correction.
            myMessageBox.ShowErrorMsgBackDetail("Error_ErrorDataExist", "")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    'ソリューション2期2321/2346要求 start.
    ''' <summary>
    ''' チェック
    ''' </summary>
    ''' <param name="objEditProgramKey"></param>
    ''' <param name="strErrorMessage"></param>
    ''' <returns>True :チェックOK
    '''          False:チェックNG</returns>
    ''' <remarks></remarks>
    Private Function chkDisableCombination(ByVal objEditProgramKey As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CProgramKey, _
                                           ByRef strErrorMessage As String) As Boolean

        ' Asks the ProgramKey disable definition for the key's send group which setting
        ' combinations are not allowed, and turns each hit into a message. Returns True only when
        ' there are no hits. Messages are appended to strErrorMessage, so the caller passes an
        ' empty string.
        Dim objDisableDefine As CDisableDefine
        ' This instance, built from the data folder, supplies the message texts; the definition
        ' itself comes from the shared CreateDisableDefine.
        Dim objDisableDefines As New CDisableDefines(myParameterInfo.DataFolderPath)

        objDisableDefine = CDisableDefines.CreateDisableDefine("", "ProgramKey", objEditProgramKey.SendConfiguration.SendGroup)
        Dim checkDisableCombination As System.Collections.ArrayList = objDisableDefine.CheckCombination(objEditProgramKey)

        ' An upper bound of Count - 1 gives an empty array when there are no hits, so the loops
        ' below do nothing.
        Dim strMessageArrayList(checkDisableCombination.Count - 1) As String
        For index As Integer = 0 To checkDisableCombination.Count - 1
            strMessageArrayList(index) = objDisableDefines.GetErrorMessage(DirectCast(checkDisableCombination(index), CDisableDefineItem))
        Next
        If strMessageArrayList.Length > 0 Then
            For i As Integer = 0 To strMessageArrayList.Length - 1
                ' Each message ends in vbCrLf, so two hits give "A" & vbCrLf & "B" & vbCrLf.
                strErrorMessage = strErrorMessage & strMessageArrayList(i) & vbCrLf
            Next
        End If

        If checkDisableCombination.Count = 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    'ソリューション2期2321/2346要求 e n d.

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the modal dialog with Cancel without calling GUIToObject, so this click writes
        ' nothing into the edit key.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' intListIndex comes from the sending control's Tag, which CreateViewSubItem set, so it names
    ''' the row built for that control.
    ''' </summary>
    Private Sub DataChengedProcess(ByVal intListIndex As Integer, _
                                   ByVal enmType As CConst.TypeProgramKey)

        With Me.lstSetting
            ' The Count check keeps the update away from a list that has no rows yet.
            If .Items.Count > 0 Then
                ' Recomputes the change mark and the shown value, and clears the result, because
                ' an error reported for the old value may no longer apply.
                .Items(intListIndex).SubItems(COLUMN_STATUS).Text = Me.GetEditMode(Me.GetDisplayData(enmType), Me.GetDefaultData(enmType))
                .Items(intListIndex).SubItems(COLUMN_VALUE).Text = Me.GetDisplayValue(enmType)
                .Items(intListIndex).SubItems(COLUMN_RESULT).Text = ""
            End If
        End With
    End Sub

    Private Sub InitCombo()

    End Sub

    ''' <summary>
    ''' Each call attaches every handler once. A second ObjectToGUI call would attach them again, so
    ''' each change would update its row twice.
    ''' </summary>
    Private Sub AddHandlerProcess()
        AddHandler ctlEmail.DataChanged, AddressOf ctlEmail_DataChanged
        AddHandler ctlFileName.DataChanged, AddressOf ctlFileName_DataChanged
        AddHandler ctlEmailTitle.DataChanged, AddressOf ctlEmailTitle_DataChanged
        AddHandler ctlEmailContent.DataChanged, AddressOf ctlEmailContent_DataChanged
        AddHandler ctlQuickSend.DataChanged, AddressOf ctlQuickSend_DataChanged
        AddHandler ctlPollingSend.DataChanged, AddressOf ctlPolling_DataChanged
        AddHandler ctlFCode.DataChanged, AddressOf ctlFCode_DataChanged
        AddHandler ctlPasswordSend.DataChanged, AddressOf ctlPassWord_DataChanged
        AddHandler ctlTime.DataChanged, AddressOf ctlTime_DataChanged
    End Sub

    ''' <summary>
    ''' Each of these handlers passes its own setting type together with the row index read from the
    ''' sender's Tag, and CInt turns the stored string back into a number.
    ''' </summary>
    Private Sub ctlEmail_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlEmail)
    End Sub
    Private Sub ctlFileName_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlFileName)
    End Sub
    Private Sub ctlEmailTitle_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlEmailTitle)
    End Sub
    Private Sub ctlEmailContent_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlEmailContent)
    End Sub
    Private Sub ctlQuickSend_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlQuickSend)
    End Sub
    Private Sub ctlPolling_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlPollingSend)
    End Sub
    Private Sub ctlFCode_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlFCode)
    End Sub
    Private Sub ctlPassWord_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlPassWordSend)
    End Sub
    Private Sub ctlTime_DataChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DataChengedProcess(CInt(CType(sender, Control).Tag), _
                              CConst.TypeProgramKey.ctlTime)
    End Sub
    ''' <summary>
    ''' Both radios call SetEnableSetting with the on radio's state. A toggle raises CheckedChanged
    ''' on both, so the same state is applied twice.
    ''' </summary>
    Private Sub rdoEntryOn_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoEntryOn_Acs.CheckedChanged
        Me.SetEnableSetting(Me.rdoEntryOn_Acs.Checked)
    End Sub
    Private Sub rdoEntryFalse_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoEntryFalse_Acs.CheckedChanged
        Me.SetEnableSetting(Me.rdoEntryOn_Acs.Checked)
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, binds this to the form's Load event. It forces the
    ''' on state before loading, so the dialog always opens with settings switched on, whatever the
    ''' key held.
    ''' </summary>
    Private Sub FOriginalBasicModeSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.myEditProgramKey.IsEnableCommunicationSetting = True

        Me.ObjectToGUI()
    End Sub

    ''' <summary>
    ''' Alt+F4 goes through btnCancel, so closing that way sets DialogResult to Cancel just like the
    ''' button.
    ''' </summary>
    Private Sub FCommunicationSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' strListIndex is a control's Tag, that is, its row index. The error status and format value
    ''' are mapped to a resource key, and its text goes into the Result column; a second error on
    ''' the same row is joined with ", ", so hour then minute errors give "hourText, minuteText".
    ''' The status column then gets the error mark, replacing any update mark.
    ''' </summary>
    Private Sub SetErrorMessage(ByVal strListIndex As String, _
                                ByVal objErrorListItem As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.ErrorListItem)

        With Me.lstSetting
            Dim strErrorMessage As String = CValidateError.ToResource(objErrorListItem.ErrorStatus, _
                                                                      objErrorListItem.ErrorFormatPatternValue)
            With .Items(CInt(strListIndex))
                If .SubItems(COLUMN_RESULT).Text = "" Then
                    .SubItems(COLUMN_RESULT).Text = GetResource(strErrorMessage)
                Else
                    .SubItems(COLUMN_RESULT).Text &= ", " & GetResource(strErrorMessage)
                End If

                .SubItems(COLUMN_STATUS).Text = GetResource("EditMode_Error")

            End With
        End With

    End Sub

    Private Sub SetErrorMessageControl()
        Dim intIndex As Integer

        ' Several fields share one row. The notification flag and address go to the email row, the
        ' F-code flag and sub-address to the F-code row, and the three timer fields to the time
        ' row. Fields that match no case are skipped.
        For intIndex = 0 To Validater.ErrorLists.Count - 1
            With CType(Validater.ErrorLists(intIndex), ErrorListItem)
                Select Case .ErrorItem_PROGRAM_KEY
                    Case Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_Notification
                        Me.SetErrorMessage(Me.ctlEmail.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_EmailMode_ToInfo
                        Me.SetErrorMessage(Me.ctlEmail.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.JobCommonConfiguration_JobInfo_JobName
                        Me.SetErrorMessage(Me.ctlFileName.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_SubjectNo
                        Me.SetErrorMessage(Me.ctlEmailTitle.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_ContentsNo
                        Me.SetErrorMessage(Me.ctlEmailContent.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_QuickSend
                        Me.SetErrorMessage(Me.ctlQuickSend.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PollingSend
                        Me.SetErrorMessage(Me.ctlPollingSend.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_FCode
                        Me.SetErrorMessage(Me.ctlFCode.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxSUB
                        Me.SetErrorMessage(Me.ctlFCode.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxPWD
                        ' TxPWD is shared, so its error goes to the password-send row when
                        ' password send is on, and otherwise to the F-code row.
                        If Me.myEditProgramKey.FaxConfiguration.FaxSendMode.IsPasswordSend Then
                            Me.SetErrorMessage(Me.ctlPasswordSend.Tag, Validater.ErrorLists(intIndex))
                        Else
                            Me.SetErrorMessage(Me.ctlFCode.Tag, Validater.ErrorLists(intIndex))
                        End If
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PasswordSend
                        Me.SetErrorMessage(Me.ctlPasswordSend.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_Enable
                        Me.SetErrorMessage(Me.ctlTime.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
                        Me.SetErrorMessage(Me.ctlTime.Tag, Validater.ErrorLists(intIndex))
                    Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
                        Me.SetErrorMessage(Me.ctlTime.Tag, Validater.ErrorLists(intIndex))
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Clears the selection first so that only one row ends up selected. Selecting the row raises
    ''' lstSetting_SelectedIndexChanged, which makes the row's control visible before the caller
    ''' focuses a field in it, and EnsureVisible scrolls the row into view.
    ''' </summary>
    Private Sub SelectListRow(ByVal strListIndex As String)
        With Me.lstSetting
            .SelectedItems.Clear()
            .Items(CInt(strListIndex)).Selected = True
            .EnsureVisible(strListIndex)
        End With
    End Sub

    ''' <summary>
    ''' Only the first entry in Validater.ErrorLists gets the focus; this is called only after
    ''' Validator has returned False. In each case the row is selected before Focus, because a
    ''' control hidden behind another row's control cannot take focus until it is shown.
    ''' </summary>
    Private Sub SetFocusErrorControl()
        With CType(Validater.ErrorLists(0), ErrorListItem)
            Select Case .ErrorItem_PROGRAM_KEY
                Case Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_Notification
                    Me.SelectListRow(Me.ctlEmail.Tag)
                    Me.ctlEmail.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.SendConfiguration_NotificationMode_EmailMode_ToInfo
                    Me.SelectListRow(Me.ctlEmail.Tag)
                    Me.ctlEmail.txtItem.Focus()

                Case Fixed.PROGRAM_KEY.JobCommonConfiguration_JobInfo_JobName
                    Me.SelectListRow(Me.ctlFileName.Tag)
                    Me.ctlFileName.txtData.Focus()

                Case Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_SubjectNo
                    Me.SelectListRow(Me.ctlEmailTitle.Tag)
                    Me.ctlEmailTitle.lstView.Focus()
                Case Fixed.PROGRAM_KEY.SendConfiguration_EmailInfo_ContentsNo
                    Me.SelectListRow(Me.ctlEmailContent.Tag)
                    Me.ctlEmailContent.lstView.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_QuickSend
                    Me.SelectListRow(Me.ctlQuickSend.Tag)
                    Me.ctlQuickSend.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PollingSend
                    Me.SelectListRow(Me.ctlPollingSend.Tag)
                    Me.ctlPollingSend.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_FCode
                    Me.SelectListRow(Me.ctlFCode.Tag)
                    Me.ctlFCode.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxSUB
                    Me.SelectListRow(Me.ctlFCode.Tag)
                    Me.ctlFCode.txtSUB.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_TxPWD
                    ' Same TxPWD routing as in SetErrorMessageControl, used here to choose which
                    ' password text box gets the focus.
                    If Me.myEditProgramKey.FaxConfiguration.FaxSendMode.IsPasswordSend Then
                        Me.SelectListRow(Me.ctlPasswordSend.Tag)
                        ctlPasswordSend.txtItem.Focus()
                    Else
                        Me.SelectListRow(Me.ctlFCode.Tag)
                        Me.ctlFCode.txtPWD.Focus()
                    End If
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_PasswordSend
                    Me.SelectListRow(Me.ctlPasswordSend.Tag)
                    Me.ctlPasswordSend.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_Enable
                    Me.SelectListRow(Me.ctlTime.Tag)
                    Me.ctlTime.chkData_Acs.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
                    Me.SelectListRow(Me.ctlTime.Tag)
                    Me.ctlTime.numHour.Focus()
                Case Fixed.PROGRAM_KEY.FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
                    Me.SelectListRow(Me.ctlTime.Tag)
                    Me.ctlTime.numMinutes.Focus()
            End Select
        End With
    End Sub
    ''' <summary>
    ''' The splitter and the combination text box are shown and hidden together.
    ''' </summary>
    Private Sub VisibleCombinationErrorList(ByVal blnVisible As Boolean)
        Me.Splitter2.Visible = blnVisible
        Me.txtCombiErrorList.Visible = blnVisible
    End Sub

    ''' <summary>
    ''' Opens help through the hlpScanSetting provider that myInit passed to SetFormStyle.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Help
        DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library.CFormUtility.DoShowHelp(Me, Me.hlpScanSetting)

    End Sub
End Class
End Namespace
