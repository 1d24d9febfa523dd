' Aggregates the comparison and copy state for a set of print limits: total, color and monochrome
' limit boxes plus a counter-clear check box. Compare takes the edit-side and list-side values
' from either a track or a user setting object and hands them to each box, so each box can record
' whether the values agree. Equals then reports agreement only when all four boxes agree. Move
' pushes values from the edit side toward the list side, but each group runs only when its Execute
' flag has been set to True first, and both flags start False.
Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' 制限設定クラス
    ''' </summary>
    Public Class CLimitSetting
#Region "プロパティー"
        ''' <summary>
        ''' 一致しているか否か
        ''' </summary>
        Public ReadOnly Property [Equals]() As Boolean
            Get
                ' The non-short-circuit And reads all four Equals getters; the result is True only
                ' when each one is True, and the two Execute flags play no part in it.
                Return myTotalLimit.Equals And Me.ColorLimit.Equals And Me.BwLimit.Equals And Me.ClearCounterCheck.Equals
            End Get
        End Property

        ''' <summary>
        ''' トータル
        ''' </summary>
        Public Property TotalLimit() As CLimitBox
            Get
                Return myTotalLimit
            End Get
            Set(ByVal value As CLimitBox)
                myTotalLimit = value
            End Set
        End Property
        ''' <summary>
        ''' Each box is created with the instance, so Compare and Move need no null check unless a
        ''' setter assigns Nothing; a box replaced through the setter loses what the old one
        ''' recorded.
        ''' </summary>
        Private myTotalLimit As New CLimitBox()

        ''' <summary>
        ''' カラー
        ''' </summary>
        Public Property ColorLimit() As CLimitBox
            Get
                Return myColorLimit
            End Get
            Set(ByVal value As CLimitBox)
                myColorLimit = value
            End Set
        End Property
        Private myColorLimit As New CLimitBox()

        ''' <summary>
        ''' モノクロ
        ''' </summary>
        Public Property BwLimit() As CLimitBox
            Get
                Return myBwLimit
            End Get
            Set(ByVal value As CLimitBox)
                myBwLimit = value
            End Set
        End Property
        Private myBwLimit As New CLimitBox()

        ''' <summary>
        ''' カウンタークリア
        ''' </summary>
        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal value As CCheckBox)
                myClearCounterCheck = value
            End Set
        End Property
        Private myClearCounterCheck As New CCheckBox()

        ''' <summary>
        ''' 制限設定を実行するか
        ''' </summary>
        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return myExecuteLimitSetting
            End Get
            Set(ByVal value As Boolean)
                myExecuteLimitSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Starts False, so Move copies no limit values until the caller turns this on.
        ''' </summary>
        Private myExecuteLimitSetting As Boolean = False

        ''' <summary>
        ''' カウンター設定を実行するか
        ''' </summary>
        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return myExecuteCounterSetting
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Also starts False; it gates only the counter-clear value, independently of the limit
        ''' flag.
        ''' </summary>
        Private myExecuteCounterSetting As Boolean = False

#End Region

#Region "関数"
        ''' <summary>
        ''' 比較する(トラック)
        ''' </summary>
        Public Sub Compare(ByRef objEdit As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                           ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Each limit box gets the edit flag, edit limit, list flag and list limit in that
            ' order; if CLimitBox.Compare takes any of them ByRef, VB copies a changed value back
            ' into that property after the call.
            Me.TotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            Me.ColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.BwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

            ' blnEdit is ByRef and blnList is ByVal here, so only a change to the edit flag can
            ' reach the caller.
            Me.ClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>
        ''' 比較する(ユーザー)
        ''' </summary>
        Public Sub Compare(ByRef objEdit As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                           ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Same sequence as the track overload, applied to a user setting object that has the
            ' same TotalPrint, ColorPrint and BwPrint members.
            Me.TotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            Me.ColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            Me.BwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

            Me.ClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>
        ''' リストへ(トラック)
        ''' </summary>
        Public Sub Move(ByRef objEdit As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' The three limit boxes move together or not at all.
            If (myExecuteLimitSetting) Then
                Me.TotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.ColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.BwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If

            ' Tested separately, so one call may move the limits, the counter-clear value, both or
            ' neither.
            If (myExecuteCounterSetting) Then
                ' Unlike Compare, both flags are ByRef here, so the check box can write to either
                ' caller variable.
                Me.ClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub

        ''' <summary>
        ''' リストへ(ユーザー)
        ''' </summary>
        Public Sub Move(ByRef objEdit As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' Gated by the same flag as the track overload; only the setting type differs.
            If (myExecuteLimitSetting) Then
                Me.TotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                Me.ColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                Me.BwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If

            ' Counter-clear move, gated as in the track overload.
            If (myExecuteCounterSetting) Then
                Me.ClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub

#End Region
    End Class
End Namespace
