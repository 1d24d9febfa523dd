' Shows and edits print-limit settings for three categories (total, color and black/white), each
' handled by its own UCtlLimitSetting child, together with an edit checkbox and a clear-counter
' checkbox. SetData loads a track setting or an auth user setting, its counters, its original
' values and a CLimitSetting into the children. It then picks the edit checkbox state from
' CLimitSetting.Equals and refreshes which children are enabled. GetData copies values back only
' while the edit checkbox is checked, and it always turns the clear-counter checkbox state into
' the CLimitSetting execute flags. CheckIndeterminate separately clears per-category limits whose
' child checkbox is in the third state.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingAll
#Region "Constructor"
    ''' <summary>
    ''' InitializeComponent creates ctlTotal, ctlColor, ctlBw and the checkboxes, so every other
    ''' member here depends on it having run first.
    ''' </summary>
    Public Sub New()
        '---------------------------------------------------
        'UserControlの初期化時処理
        '---------------------------------------------------
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region

#Region "Properties"
#Region "Public Propertis"
    ''' <summary>
    ''' Each label property reads and writes a designer label directly: LabelLimitValue uses
    ''' lblCurrentMaxValue, LabelLimitSetting uses lblMaxValue and LabelCounterValue uses
    ''' lblCounterValue, so go by the backing label rather than the property name.
    ''' </summary>
    Public Property LabelLimitValue() As String
        Get
            Return lblCurrentMaxValue.Text
        End Get
        Set(ByVal Value As String)
            lblCurrentMaxValue.Text = Value
        End Set
    End Property
    Public Property LabelLimitSetting() As String
        Get
            Return lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            lblMaxValue.Text = Value
        End Set
    End Property
    Public Property LabelCounterValue() As String
        Get
            Return lblCounterValue.Text
        End Get
        Set(ByVal Value As String)
            lblCounterValue.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' The three Control properties return the live child controls, so callers can read or change
    ''' the children directly instead of going through SetData and GetData.
    ''' </summary>
    Public ReadOnly Property ControlTotalSetting() As UCtlLimitSetting
        Get
            Return ctlTotal
        End Get
    End Property
    Public ReadOnly Property ControlColorSetting() As UCtlLimitSetting
        Get
            Return ctlColor
        End Get
    End Property
    Public ReadOnly Property ControlBwSetting() As UCtlLimitSetting
        Get
            Return ctlBw
        End Get
    End Property
#End Region
#End Region

#Region "Methods - Public"
#Region "SetData"
    ''' <summary>
    ''' The CTrackSetting and CAuthUserSetting overloads differ only in the setting type. Each
    ''' category child receives the current on-flag and limit, the matching counter, its
    ''' CLimitSetting part, and the original on-flag and limit.
    ''' </summary>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, _
                       ByVal objTrackCounter As CTrackCounter, _
                       ByVal blnClearCounter As Boolean, _
                       ByVal objTrackSettingOriginal As CTrackSetting, _
                       ByVal objLimitSetting As CLimitSetting)
        '---------------------------------------------------
        'データの設定（現在の設定状態を元にデータを設定する）
        '---------------------------------------------------

        'トータル設定項目の設定
        ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, _
                         objTrackSetting.TotalPrint.Limit, _
                         objTrackCounter.TotalCounter, _
                         objLimitSetting.TotalLimit, _
                         objTrackSettingOriginal.TotalPrint.IsLimitOn, _
                         objTrackSettingOriginal.TotalPrint.Limit)

        'カラー設定項目の設定
        ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, _
                         objTrackSetting.ColorPrint.Limit, _
                         objTrackCounter.ColorCounter, _
                         objLimitSetting.ColorLimit, _
                         objTrackSettingOriginal.ColorPrint.IsLimitOn, _
                         objTrackSettingOriginal.ColorPrint.Limit)

        'ブラック設定項目の設定
        ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, _
                      objTrackSetting.BwPrint.Limit, _
                      objTrackCounter.BwCounter, _
                      objLimitSetting.BwLimit, _
                      objTrackSettingOriginal.BwPrint.IsLimitOn, _
                      objTrackSettingOriginal.BwPrint.Limit)

        'カウンタクリアチェックボックス状態を設定
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            ' An indeterminate clear-counter state in objLimitSetting wins over blnClearCounter,
            ' so the checkbox shows the third state and the boolean argument is ignored.
            chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            ' Assigning Checked can only produce Checked or Unchecked, so this branch never yields
            ' the third state.
            chkClearCounter_Acs.Checked = blnClearCounter
        End If

        'ACSからの設定状態により、チェックボックスの設定を変更
        If objLimitSetting.Equals = True Then
            ' When Equals is True, editing is forced on and the checkbox is hidden, so the user
            ' cannot switch editing off and the children stay enabled.
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' Otherwise editing starts off but the checkbox stays visible, so the children remain
            ' disabled until the user checks it.
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
        ' Setting CheckState raises CheckedChanged only if the state actually changes, so
        ' SetEnabled is also called here to update the children when the state was already the
        ' target value.
        Call SetEnabled()

    End Sub
    ''' <summary>
    ''' Same steps as the CTrackSetting overload, reading from CAuthUserSetting and CAuthCounter
    ''' instead.
    ''' </summary>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, _
                       ByVal objUserCounter As CAuthCounter, _
                       ByVal blnClearCounter As Boolean, _
                       ByVal objUserSettingOriginal As CAuthUserSetting, _
                       ByVal objLimitSetting As CLimitSetting)
        '---------------------------------------------------
        'データの設定（現在の設定状態を元にデータを設定する）
        '---------------------------------------------------

        'トータル設定項目の設定
        ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, _
                         objUserSetting.TotalPrint.Limit, _
                         objUserCounter.TotalCounter, _
                         objLimitSetting.TotalLimit, _
                         objUserSettingOriginal.TotalPrint.IsLimitOn, _
                         objUserSettingOriginal.TotalPrint.Limit)

        'カラー設定項目の設定
        ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, _
                         objUserSetting.ColorPrint.Limit, _
                         objUserCounter.ColorCounter, _
                         objLimitSetting.ColorLimit, _
                         objUserSettingOriginal.ColorPrint.IsLimitOn, _
                         objUserSettingOriginal.ColorPrint.Limit)

        'ブラック設定項目の設定
        ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, _
                      objUserSetting.BwPrint.Limit, _
                      objUserCounter.BwCounter, _
                      objLimitSetting.BwLimit, _
                      objUserSettingOriginal.BwPrint.IsLimitOn, _
                      objUserSettingOriginal.BwPrint.Limit)

        'カウンタクリアチェックボックス状態を設定
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            chkClearCounter_Acs.Checked = blnClearCounter
        End If

        'ACSからの設定状態により、チェックボックスの設定を変更
        If objLimitSetting.Equals = True Then
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
        Call SetEnabled()

    End Sub
#End Region
#Region "GetData"
    ''' <summary>
    ''' objTrackSetting and objLimitSetting are changed in place, and blnClearCounter is returned to
    ''' the caller. Both edit branches set ExecuteLimitSetting, and the clear-counter block after
    ''' them runs regardless of the edit state.
    ''' </summary>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, _
                       ByRef blnClearCounter As Boolean, _
                       ByRef objLimitSetting As CLimitSetting)
        '---------------------------------------------------
        'データの取得
        '---------------------------------------------------

        'チェックステータスにより保持するデータを切り替え
        ' CheckState.Checked:          保持データをコントロール値に更新
        If chkEdit_Acs.CheckState = CheckState.Checked Then

            'トータル設定項目の取得
            ctlTotal.GetData( _
                             objTrackSetting.TotalPrint.IsLimitOn, _
                             objTrackSetting.TotalPrint.Limit, _
                             objLimitSetting.TotalLimit)

            'カラー設定項目の取得
            ctlColor.GetData(objTrackSetting.ColorPrint.IsLimitOn, _
                             objTrackSetting.ColorPrint.Limit, _
                             objLimitSetting.ColorLimit)

            'ブラック設定項目の取得
            ctlBw.GetData(objTrackSetting.BwPrint.IsLimitOn, _
                          objTrackSetting.BwPrint.Limit, _
                          objLimitSetting.BwLimit)

            '上限制限実行フラグをON
            objLimitSetting.ExecuteLimitSetting = True
        Else
            '上限制限なしに設定
            With objTrackSetting
                ' Only the on-flags are cleared here, and each Limit value keeps whatever it
                ' already held.
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With

            '上限制限実行フラグをOFF
            objLimitSetting.ExecuteLimitSetting = False
        End If

        'カウンタクリア設定項目の取得
        With chkClearCounter_Acs
            ' The three-state value is stored in objLimitSetting so a later SetData with the same
            ' object can show the indeterminate state again.
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            ' In WinForms, Checked is True for both Checked and Indeterminate, so an indeterminate
            ' checkbox returns blnClearCounter = True.
            blnClearCounter = .Checked

            ' Indeterminate means no change to the counter clear. For example, an indeterminate
            ' checkbox gives blnClearCounter True but ExecuteCounterSetting False, while an
            ' unchecked one gives False and True.
            If .CheckState = CheckState.Indeterminate Then
                'ACSからの設定内容と同一の場合、カウンタクリアフラグをOFF
                '（変更ならず）
                objLimitSetting.ExecuteCounterSetting = False
            Else
                'カウンタクリアフラグをON
                objLimitSetting.ExecuteCounterSetting = True
            End If

        End With

    End Sub
    ''' <summary>
    ''' Mirrors the CTrackSetting overload step for step, writing into CAuthUserSetting.
    ''' </summary>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, _
                       ByRef blnClearCounter As Boolean, _
                       ByRef objLimitSetting As CLimitSetting)
        '---------------------------------------------------
        'データの取得
        '---------------------------------------------------

        'チェックステータスにより保持するデータを切り替え
        ' CheckState.Checked:          保持データをコントロール値に更新
        If chkEdit_Acs.CheckState = CheckState.Checked Then

            'トータル設定項目の取得
            ctlTotal.GetData( _
                             objUserSetting.TotalPrint.IsLimitOn, _
                             objUserSetting.TotalPrint.Limit, _
                             objLimitSetting.TotalLimit)

            'カラー設定項目の取得
            ctlColor.GetData(objUserSetting.ColorPrint.IsLimitOn, _
                             objUserSetting.ColorPrint.Limit, _
                             objLimitSetting.ColorLimit)

            'ブラック設定項目の取得
            ctlBw.GetData(objUserSetting.BwPrint.IsLimitOn, _
                          objUserSetting.BwPrint.Limit, _
                          objLimitSetting.BwLimit)

            '上限制限実行フラグをON
            objLimitSetting.ExecuteLimitSetting = True
        Else
            '上限制限なしに設定
            With objUserSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With

            '上限制限実行フラグをOFF
            objLimitSetting.ExecuteLimitSetting = False
        End If

        'カウンタクリア設定項目の取得
        With chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            blnClearCounter = .Checked

            If .CheckState = CheckState.Indeterminate Then
                'ACSからの設定内容と同一の場合、カウンタクリアフラグをOFF
                '（変更ならず）
                objLimitSetting.ExecuteCounterSetting = False
            Else
                'カウンタクリアフラグをON
                objLimitSetting.ExecuteCounterSetting = True
            End If

        End With

    End Sub
#End Region

    ''' <summary>
    ''' The total child excludes the other two: turning it on clears DoSetting on both color and
    ''' black/white.
    ''' </summary>
    Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged
        '---------------------------------------------------
        'ラジオボタン制御サブ
        '   選択処理
        '---------------------------------------------------

        If ctlTotal.DoSetting Then
            ctlColor.DoSetting = False
            ctlBw.DoSetting = False
        End If

    End Sub
    ''' <summary>
    ''' Color turning on clears only total, so color and black/white may both be on while total is
    ''' off.
    ''' </summary>
    Private Sub ctlColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
        '---------------------------------------------------
        'ラジオボタン制御サブ
        '   選択処理
        '---------------------------------------------------

        If ctlColor.DoSetting Then
            ctlTotal.DoSetting = False
        End If

    End Sub
    ''' <summary>
    ''' Same rule as the color handler: black/white turning on clears only total.
    ''' </summary>
    Private Sub ctlBw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
        '---------------------------------------------------
        'ラジオボタン制御サブ
        '   選択処理
        '---------------------------------------------------

        If ctlBw.DoSetting Then
            ctlTotal.DoSetting = False
        End If

    End Sub

    ''' <summary>
    ''' Each child receives just its category's Limit from the definition object, along with the one
    ''' ToolTip shared by all three children.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Auth.CTrackSetting, ByRef objToolTip As ToolTip)
        '---------------------------------------------------
        'コントロールの初期化
        '---------------------------------------------------

        'トータル設定項目の初期化
        ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        'カラー設定項目の初期化
        ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        'ブラック設定項目の初期化
        ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

    End Sub
    ''' <summary>
    ''' Same as the CTrackSetting overload, taking the Limit values from the CAuthUserSetting
    ''' definition.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As ToolTip)
        '---------------------------------------------------
        'コントロールの初期化
        '---------------------------------------------------

        'トータル設定項目の初期化
        ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        'カラー設定項目の初期化
        ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        'ブラック設定項目の初期化
        ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

    End Sub
#End Region

#Region "Methods - Private"
    ''' <summary>
    ''' Any change to the edit checkbox, from the user or from SetData, re-applies the enabled state
    ''' of the three children.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        '---------------------------------------------------
        '編集チェックのイベントハンドラ
        '---------------------------------------------------

        Call SetEnabled()

    End Sub

    ''' <summary>
    ''' All three children are always enabled or disabled together, based on chkEdit_Acs alone.
    ''' </summary>
    Private Sub SetEnabled()
        '---------------------------------------------------
        'コントロールのEnableを設定
        '---------------------------------------------------

        Dim blnBuf As Boolean

        With chkEdit_Acs

            ' There is no case for Indeterminate, so that state leaves blnBuf at its default False
            ' and the children become disabled.
            Select Case .CheckState
                Case CheckState.Checked
                    blnBuf = True
                Case CheckState.Unchecked
                    blnBuf = False
            End Select

        End With

        'トータル設定項目
        ctlTotal.Enabled = blnBuf

        'カラー設定項目
        ctlColor.Enabled = blnBuf

        'ブラック設定項目
        ctlBw.Enabled = blnBuf

    End Sub
#End Region

#Region "Methods - Public Check"
    ''' <summary>
    ''' This overload works only while editing is checked. It reads each child's chkSetting_Acs
    ''' directly and changes nothing when editing is off.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        '---------------------------------------------------
        '三態状態のチェック
        '   単票上限をOFFとする
        '---------------------------------------------------
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            ' For example, if the total child checkbox is indeterminate and color is checked, only
            ' TotalPrint.IsLimitOn becomes False and ColorPrint is left unchanged.
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objTrackSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objTrackSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objTrackSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same checks as the CTrackSetting overload, clearing the on-flags of CAuthUserSetting
    ''' instead.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        '---------------------------------------------------
        '三態状態のチェック
        '   単票上限をOFFとする
        '---------------------------------------------------
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            ' Only an indeterminate child clears its flag. A checked or unchecked child leaves
            ' IsLimitOn at whatever value it already had.
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objUserSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objUserSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                '三態一致時OFF
                objUserSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
