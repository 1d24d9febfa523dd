' Validates and applies bulk print-limit changes for total, colour and black-and-white printing to
' authentication track and user entries. SetControls must run first. It stores the combo boxes and
' check boxes that Varidator reads, and the maximum limits that both validation and clamping rely
' on. The caller then sets the SettingValue properties, CalculationMethod and SettingOffToOn, and
' calls UpdateLimitSettingTrack or UpdateLimitSettingUser for each entry. Each call derives a new
' limit, clamps it to 1..max, writes it where allowed, and marks changed entries UpdateData. The
' counter-clear methods only flag an entry for clearing.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Auth

Namespace GUI.Setting.Authentication
Public Class CResultCounterLimitSetting

#Region "Enumeration"

    ''' <summary>
    ''' Varidator sets this to tell the caller which control failed. It uses TotalChecked when no
    ''' box is ticked, and TotalLimit, ColorLimit or BwLimit for the first combo box whose value is
    ''' rejected.
    ''' </summary>
    Public Enum ErrorPositionType
        'OK
        NoError
        'Enabled Checkbox Errors
        TotalChecked
        ColorChecked
        BwChecked
        'ComboBox Data Errors
        TotalLimit
        ColorLimit
        BwLimit
    End Enum

    Public Enum TargetType
        SelectedItem
        AllItem
    End Enum

    ''' <summary>
    ''' Chooses the base that SetLimitSetting adds the setting value to: the entry's current
    ''' counter, or the limit already stored on the entry.
    ''' </summary>
    Public Enum CalculationMethodType
        AddCounterValue '「（現在のカウンター値+制限値）」で計算する
        AddOriginalLimitValue '「（登録されていた制限値+制限値）」で計算する
    End Enum

#End Region

#Region "Private Members"

    ''' <summary>
    ''' Upper bounds computed by GetMax in SetControls. VaridatorItem tests typed values against
    ''' them, and SetLimitSetting clamps calculated limits to them.
    ''' </summary>
    Private myLimitMaxTotal As Integer
    Private myLimitMaxColor As Integer
    Private myLimitMaxBw As Integer
    ''' <summary>
    ''' These are references to the dialog's own controls, kept by SetControls. Varidator reads
    ''' their live text and check state, so it depends on SetControls having run.
    ''' </summary>
    Private myComboTotal As ComboBox
    Private myComboColor As ComboBox
    Private myComboBw As ComboBox
    Private myCheckTotal As CheckBox
    Private myCheckColor As CheckBox
    Private myCheckBw As CheckBox
    Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
    Private myTarget As TargetType = TargetType.AllItem
    Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
    ''' <summary>
    ''' A value not above zero (the default -1) means the UpdateLimitSetting methods leave that
    ''' print type untouched on every entry.
    ''' </summary>
    Private mySettingValueTotal As Integer = -1
    Private mySettingValueColor As Integer = -1
    Private mySettingValueBw As Integer = -1
    ''' <summary>
    ''' When True, an entry whose three limits are all off gets the selected ones switched on. When
    ''' False, only limits that are already on are rewritten.
    ''' </summary>
    Private mySettingOffToOn As Boolean = False
    Private myDataCount As Integer
    'バリデーション時の加算処理
    Private mySelectedItemCount As Integer
    Private myTotalSettingItemCount As Integer
    Private myColorSettingItemCount As Integer
    Private myBwSettingItemCount As Integer

#End Region

#Region "Property"

    Public ReadOnly Property ErrorPosition() As ErrorPositionType
        Get
            Return myErrorPosition
        End Get
    End Property

    Public Property Target() As TargetType
        Get
            Return myTarget
        End Get
        Set(ByVal value As TargetType)
            myTarget = value
        End Set
    End Property

    Public Property CalculationMethod() As CalculationMethodType
        Get
            Return myCalculationMethod
        End Get
        Set(ByVal value As CalculationMethodType)
            myCalculationMethod = value
        End Set
    End Property

    Public Property SettingValueTotal() As Integer
        Get
            Return mySettingValueTotal
        End Get
        Set(ByVal value As Integer)
            mySettingValueTotal = value
        End Set
    End Property

    Public Property SettingValueColor() As Integer
        Get
            Return mySettingValueColor
        End Get
        Set(ByVal value As Integer)
            mySettingValueColor = value
        End Set
    End Property

    Public Property SettingValueBw() As Integer
        Get
            Return mySettingValueBw
        End Get
        Set(ByVal value As Integer)
            mySettingValueBw = value
        End Set
    End Property

    Public Property SettingOffToOn() As Boolean
        Get
            Return mySettingOffToOn
        End Get
        Set(ByVal value As Boolean)
            mySettingOffToOn = value
        End Set
    End Property

    Public Property DataCount() As Integer
        Get
            Return myDataCount
        End Get
        Set(ByVal Value As Integer)
            myDataCount = Value
        End Set
    End Property

    'バリデーション時の加算処理
    Public Property SelectedItemCount() As Integer
        Get
            Return mySelectedItemCount
        End Get
        Set(ByVal Value As Integer)
            mySelectedItemCount = Value
        End Set
    End Property

    'バリデーション時の加算処理
    Public Property TotalSettingItemCount() As Integer
        Get
            Return myTotalSettingItemCount
        End Get
        Set(ByVal Value As Integer)
            myTotalSettingItemCount = Value
        End Set
    End Property

    'バリデーション時の加算処理
    Public Property ColorSettingItemCount() As Integer
        Get
            Return myColorSettingItemCount
        End Get
        Set(ByVal Value As Integer)
            myColorSettingItemCount = Value
        End Set
    End Property

    'バリデーション時の加算処理
    Public Property BwSettingItemCount() As Integer
        Get
            Return myBwSettingItemCount
        End Get
        Set(ByVal Value As Integer)
            myBwSettingItemCount = Value
        End Set
    End Property

#End Region

#Region "Function"

    'キャプション、チェックボックス、コンボボックス、ラベルをプロパティにセットする
    '同時に最大値をセットし、キャプションに設定可能範囲を表示する
    Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                            ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                            ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                            ByVal objTrackSetting As CTrackSetting)

        ' Both SetControls overloads do the same work and differ only in whether the limit
        ' definitions come from a CTrackSetting or a CAuthUserSetting.
        Me.myComboTotal = objComboTotal
        Me.myComboColor = objComboColor
        Me.myComboBw = objComboBw

        Me.myCheckTotal = objCheckTotal
        Me.myCheckColor = objCheckColor
        Me.myCheckBw = objCheckBw

        Me.myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
        Me.myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
        Me.myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)

        ' Each caption shows the allowed range. For example, a maximum of 9999 gives "(1-9999)".
        objLabelTotal.Text = "(1-" & Me.myLimitMaxTotal.ToString & ")"
        objLabelColor.Text = "(1-" & Me.myLimitMaxColor.ToString & ")"
        objLabelbw.Text = "(1-" & Me.myLimitMaxBw.ToString & ")"

        ' Limits how many characters can be typed into each combo box, using the definition's
        ' MaxLength.
        objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
        objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength

    End Sub

    Public Sub SetControls(ByVal objComboTotal As ComboBox, ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                        ByVal objComboColor As ComboBox, ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                        ByVal objComboBw As ComboBox, ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                        ByVal objAuthUserSetting As CAuthUserSetting)

        Me.myComboTotal = objComboTotal
        Me.myComboColor = objComboColor
        Me.myComboBw = objComboBw

        Me.myCheckTotal = objCheckTotal
        Me.myCheckColor = objCheckColor
        Me.myCheckBw = objCheckBw

        Me.myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
        Me.myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
        Me.myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)

        objLabelTotal.Text = "(1-" & Me.myLimitMaxTotal.ToString & ")"
        objLabelColor.Text = "(1-" & Me.myLimitMaxColor.ToString & ")"
        objLabelbw.Text = "(1-" & Me.myLimitMaxBw.ToString & ")"

        objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
        objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength

    End Sub

    '引数のパラメータのMax値を取得
    Private Function GetMax(ByVal objDefineItem As Defines.Parameter.CDefineItem) As Integer
        ' A numeric Max is used as is. Otherwise a numeric MaxLength gives a maximum made of that
        ' many nines: MaxLength 4 builds "9999", which converts to 9999. If neither is numeric the
        ' result is 0, and VaridatorItem then rejects any checked value because it must be at
        ' least 1.
        If IsNumeric(objDefineItem.Max) Then
            Return objDefineItem.Max
        ElseIf IsNumeric(objDefineItem.MaxLength) Then
            Return "".PadLeft(objDefineItem.MaxLength, "9"c)
        Else
            Return 0
        End If
    End Function

    'Enabled と Checkboxが両方ともTrueの場合、値が1～それぞれのLimit内でない場合、エラー
    Public Function Varidator() As String
        Dim myStrReturn As String = ""

        ' At least one of the three boxes must be ticked. The function returns a message name
        ' rather than display text.
        If Not (IsChecked(myCheckTotal) Or IsChecked(myCheckColor) Or IsChecked(myCheckBw)) Then
            myErrorPosition = ErrorPositionType.TotalChecked
            Return "Message_NoChecked"
        End If

        ' Items are tested in the order total, colour, black-and-white. The first failure sets
        ' ErrorPosition and returns, and an empty string means every ticked item passed.
        myStrReturn = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
        If myStrReturn <> "" Then
            myErrorPosition = ErrorPositionType.TotalLimit
            Return myStrReturn
        End If

        myStrReturn = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
        If myStrReturn <> "" Then
            myErrorPosition = ErrorPositionType.ColorLimit
            Return myStrReturn
        End If

        myStrReturn = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
        If myStrReturn <> "" Then
            myErrorPosition = ErrorPositionType.BwLimit
            Return myStrReturn
        End If

        Return myStrReturn
    End Function

    'チェックボックスに☑が入っているか調べる
    Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
        ' Only Checked counts. An Indeterminate box is treated as unticked, so VaridatorItem skips
        ' its combo box.
        Select Case objCheckBox.CheckState
            Case CheckState.Checked
                Return True
            Case Else
                Return False
        End Select
    End Function

    'コンボボックスの値が、intMax以内であるかを調べる
    Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String
        ' An unticked item always passes, whatever its text. A ticked one must pass the checks
        ' below in this order.
        If IsChecked(objCheck) Then
            If Not IsNumeric(objCombo.Text) Then
                Return "Message_NoNumeric"
            End If
            ' IsNumeric accepts text such as "-5", so a minus sign has to be caught separately
            ' here.
            If InStr(objCombo.Text, "-") <> 0 Then
                Return "Message_CannotInputMinus"
            End If
            ' The length test runs before CInt, so very long digit strings are rejected without
            ' being converted. With a maximum of 9999, "123456" fails here, while "0005" passes on
            ' to the range test as 5.
            If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                Return "Message_Limit_Over"
            End If
            ' The value must lie between 1 and the maximum. "0" fails here, and so does "10000"
            ' when the maximum is 99999 but the limit is 9999.
            If (CInt(objCombo.Text) > intLimitMax) Or (CInt(objCombo.Text) < 1) Then
                Return "Message_Limit_Over"
            End If
        End If
        Return ""
    End Function

    '上限を設定するメソッド（トラック情報に対する操作）
    Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo)

        With objTrackInfo
            ' Entries that are not registered are skipped entirely, and their edit flag is left
            ' alone.
            If Not .IsEntry Then
                Exit Sub
            End If

            Dim blnTotalUpdated, blnColorUpdated, blnBwUpdated As Boolean

            blnTotalUpdated = False
            blnColorUpdated = False
            blnBwUpdated = False
            With .TrackSetting
                ' Computed once from the entry's state before any update, because SetLimitSetting
                ' may switch IsLimitOn on through ByRef. That way, turning on the total limit does
                ' not stop colour from being switched on in the same call. If any one limit is
                ' already on, nothing is switched on for this entry, and only the limits already
                ' on are rewritten.
                Dim isSettingOn As Boolean = (Me.mySettingOffToOn) And _
                                                Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                ' IsLimitOn and Limit are passed ByRef, so whatever SetLimitSetting writes lands
                ' on the entry's settings. The counter comes from the track's TrackCounter.
                If (mySettingValueTotal > 0) Then
                    blnTotalUpdated = SetLimitSetting( _
                                        .TotalPrint.IsLimitOn, .TotalPrint.Limit, _
                                        Me.mySettingValueTotal, .TotalPrint.LimitValue, _
                                        objTrackInfo.TrackCounter.TotalCounter, Me.myLimitMaxTotal, isSettingOn)
                End If

                If (mySettingValueColor > 0) Then
                    blnColorUpdated = SetLimitSetting( _
                                        .ColorPrint.IsLimitOn, .ColorPrint.Limit, _
                                        Me.mySettingValueColor, .ColorPrint.LimitValue, _
                                        objTrackInfo.TrackCounter.ColorCounter, Me.myLimitMaxColor, isSettingOn)
                End If

                If (mySettingValueBw > 0) Then
                    blnBwUpdated = SetLimitSetting( _
                                        .BwPrint.IsLimitOn, .BwPrint.Limit, _
                                        Me.mySettingValueBw, .BwPrint.LimitValue, _
                                        objTrackInfo.TrackCounter.BwCounter, Me.myLimitMaxBw, isSettingOn)
                End If
            End With

            ' A NoEditData flag becomes UpdateData when any limit was written; other flags are kept.
            If (blnTotalUpdated Or blnColorUpdated Or blnBwUpdated) Then
                If (.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData) Then
                    .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
                End If
            End If

        End With

    End Sub

    '上限を設定するメソッド（ユーザー情報に対する操作）
    Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV23.Device.UserAuth.CUserInfo)

        ' Mirrors UpdateLimitSettingTrack, but works on the user's AuthUserSetting and
        ' AuthCounter.
        With objUserInfo
            If Not .IsEntry Then
                Exit Sub
            End If

            Dim blnTotalUpdated, blnColorUpdated, blnBwUpdated As Boolean

            blnTotalUpdated = False
            blnColorUpdated = False
            blnBwUpdated = False

            With .AuthUserSetting
                Dim isSettingOn As Boolean = (Me.mySettingOffToOn) And _
                                                Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                If (mySettingValueTotal > 0) Then
                    blnTotalUpdated = SetLimitSetting( _
                                        .TotalPrint.IsLimitOn, .TotalPrint.Limit, _
                                        Me.mySettingValueTotal, .TotalPrint.LimitValue, _
                                        objUserInfo.AuthCounter.TotalCounter, Me.myLimitMaxTotal, isSettingOn)
                End If

                If (mySettingValueColor > 0) Then
                    blnColorUpdated = SetLimitSetting( _
                                        .ColorPrint.IsLimitOn, .ColorPrint.Limit, _
                                        Me.mySettingValueColor, .ColorPrint.LimitValue, _
                                        objUserInfo.AuthCounter.ColorCounter, Me.myLimitMaxColor, isSettingOn)
                End If

                If (mySettingValueBw > 0) Then
                    blnBwUpdated = SetLimitSetting( _
                                        .BwPrint.IsLimitOn, .BwPrint.Limit, _
                                        Me.mySettingValueBw, .BwPrint.LimitValue, _
                                        objUserInfo.AuthCounter.BwCounter, Me.myLimitMaxBw, isSettingOn)
                End If
            End With

            ' Uses the same flag rule as the track method: only NoEditData is raised to
            ' UpdateData, and any other flag is kept.
            If (blnTotalUpdated Or blnColorUpdated Or blnBwUpdated) Then
                If (.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData) Then
                    .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
                End If
            End If

        End With

    End Sub

    'トラック、ユーザー共用の、上限を設定するメソッド
    '１つ項目毎に設定する
    Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String, _
                                ByVal intSettingValue As Integer, ByVal intOriginalLimitValue As Integer, _
                                ByVal intOriginalCounterValue As Integer, ByVal intMaxLimitValue As Integer, _
                                ByVal blnSettingOffToOn As Boolean) As Boolean

        ' The return value is True only when strLimit was written, which is what lets the callers
        ' decide whether to change the edit flag.
        Dim intCalculatedValue As Integer = 0
        SetLimitSetting = False

        '対象全てを選択する場合に、計算方法にしたがって計算
        Select Case Me.myCalculationMethod
            ' Example: with a counter of 120 and a setting value of 50, the new limit is 170. With
            ' AddOriginalLimitValue and an existing limit of 300, it would be 350 instead.
            Case CalculationMethodType.AddCounterValue
                intCalculatedValue = intOriginalCounterValue + intSettingValue
            Case CalculationMethodType.AddOriginalLimitValue
                intCalculatedValue = intOriginalLimitValue + intSettingValue
        End Select

        '計算結果を、均す
        If intCalculatedValue > intMaxLimitValue Then
            intCalculatedValue = intMaxLimitValue
        ElseIf intCalculatedValue < 1 Then
            intCalculatedValue = 1
        End If

        '均された値をセットする
        If blnLimitOn Then  'すでに上限が設定されていれば、
            strLimit = intCalculatedValue.ToString  '設定する
            SetLimitSetting = True
        ElseIf blnSettingOffToOn Then  'すでに上限が設定されていなくて、設定がOFF->ONのときのみ、
            blnLimitOn = True   'ONにして
            strLimit = intCalculatedValue.ToString  '設定する
            SetLimitSetting = True
        End If
    End Function

    'カウンタークリアをセットする（トラック情報に対する操作）
    Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV23.Device.UserAuth.CTrackInfo)
        ' The clear is applied to any registered entry, without reading the dialog's controls.
        With objTrackInfo
            If Not .IsEntry Then
                Exit Sub
            End If

            ' Only marks the clear; the counters themselves are not touched here. A NoEditData flag
            ' becomes UpdateData, as with limit changes.
            .IsExecuteCounterClear = True
            If .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then
                .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
            End If
        End With
    End Sub

    'カウンタークリアをセットする（ユーザー情報に対する操作）
    Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV23.Device.UserAuth.CUserInfo)
        With objUserInfo
            If Not .IsEntry Then
                Exit Sub
            End If

            ' The user version follows the same rule as the track version above.
            .IsExecuteCounterClear = True
            If .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoEditData Then
                .EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UpdateData
            End If
        End With
    End Sub

#End Region

End Class
End Namespace
