' This control edits one length in one of three display modes: millimetres, decimal inches, or
' whole inches plus sixteenths. The value comes in and goes out as a millimetre string.
' InitControl must run first. It picks the mode, derives millimetre limits from the numeric type
' and resource key, and turns them into inch and fraction limits. It then sets up the numeric
' boxes, shows only the ones for the mode, and can append a localized range text. SetData turns an
' incoming millimetre string into the integer CentMicroMeter value, shows it in the active box and
' attaches the ValueChanged handlers. GetGUI, GetData and GetValue read the active box back to
' millimetres, and every change handler ends in DataChanged.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Namespace GUI.Setting.Address.UserControl
    Partial Public Class UCtlSizeSetting

        ''' <summary>
        ''' Raised with this control as sender by every key-up and value-change handler below, once
        ''' they are attached; the owner cannot tell which box triggered it.
        ''' </summary>
        Public Event DataChanged(ByVal [sender] As Object)

#Region "メンバー"
        ''' <summary>
        ''' Set only by InitControl; SetData, GetGUI and GetText all branch on it to pick the active
        ''' box, and any other value makes GetGUI return 0 and GetText return an empty string.
        ''' </summary>
        Private myUnitType As DataObjectV23.Device.Common.CEnumDefine.UnitType
        ''' <summary>
        ''' Localized name looked up from the resource key in InitControl, used as the prefix of
        ''' every GetText result.
        ''' </summary>
        Private myItemName As String

        ''' <summary>
        ''' Millimetre limits chosen in InitControl. With OtherSize, a mode other than InchFraction
        ''' and a resource key other than the two paper-feed keys, they keep their previous values
        ''' (zero on a fresh control). They are also passed to FromInchFraction when reading back.
        ''' </summary>
        Private myMaxMilli As Double
        Private myMinMilli As Double
        ''' <summary>
        ''' Inch limits from GetRangeForInch: the maximum is truncated to three decimals and the
        ''' minimum is raised to the next 0.001 unless it is a whole number. Both feed numInch and
        ''' the clamp in SetData.
        ''' </summary>
        Private myMaxInch As Double
        Private myMinInch As Double
        ''' <summary>
        ''' Whole-inch and sixteenths parts of the limits, produced by FloatToFraction with
        ''' denominator 16; they set numInchFractionUp's range and the range text.
        ''' </summary>
        Private myMaxInchFractionUp As Integer
        Private myMaxInchFractionDown As Integer
        Private myMinInchFractionUp As Integer
        Private myMinInchFractionDown As Integer

        ''' <summary>
        ''' Unit suffix for GetText. In InchFraction mode it holds the inch unit text while lblUnit
        ''' shows the fraction unit text, so fraction output can carry both.
        ''' </summary>
        Private myUnit As String
#End Region

        ''' <summary>
        ''' Unit設定
        ''' </summary>
        Public Property UnitText() As String
            Get
                Return lblUnit.Text
            End Get
            Set(ByVal value As String)
                Me.lblUnit.Text = value
            End Set
        End Property

        ''' <summary>
        ''' 設定データ適用
        ''' </summary>
        Public Sub SetData(ByVal strMilli As String)

            ' Any non-numeric input or failed conversion falls back to 0 rather than raising.
            Dim intCentMicroMeter As Integer

            If IsNumeric(strMilli) = True Then
                If CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intCentMicroMeter) = False Then
                    intCentMicroMeter = 0
                End If
            Else
                intCentMicroMeter = 0
            End If

            ' Metric and InchFraction hand the value to CFormUtility unclamped. Inch clamps first
            ' because its limits were rounded inward. For example, a 297 mm maximum gives 11.6929
            ' in, which is truncated to 11.692, so a stored 297 mm is pulled down to the integer
            ' value of 11.692 in.
            Select Case myUnitType
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                    Library.CFormUtility.ToMilliMeter(intCentMicroMeter, numMetric)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                    Dim intMaxInchCentMicro As Integer, intMinInchCentMicro As Integer


                    CCalc.InchToCentMicroMeter(myMaxInch, intMaxInchCentMicro, False)
                    CCalc.InchToCentMicroMeter(myMinInch, intMinInchCentMicro, False)
                    If intCentMicroMeter < intMinInchCentMicro Then
                        intCentMicroMeter = intMinInchCentMicro
                    ElseIf intCentMicroMeter > intMaxInchCentMicro Then
                        intCentMicroMeter = intMaxInchCentMicro
                    End If
                    CFormUtility.ToInch(intCentMicroMeter, numInch)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                    CFormUtility.ToInchFraction(intCentMicroMeter, numInchFractionUp, numInchFractionDown)
            End Select


            '値の自動設定時ALL
            RemoveHandlerProcess()
            AddHandlerProcess()

        End Sub

        ''' <summary>
        ''' 項目ID取得
        ''' </summary>
        Public Function GetGUI() As Double
            ' Reads the active box into the integer unit, then converts to millimetres through
            ' CCalc; an unknown mode leaves the integer at 0, giving 0 mm.
            Dim dblTmpMilli As Double
            Dim intCentMicro As Integer

            Select Case myUnitType
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                    intCentMicro = CFormUtility.FromMilliMeter(numMetric)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                    intCentMicro = CFormUtility.FromInch(numInch)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                    ' The fraction reader also receives the fraction and millimetre limits, unlike
                    ' the metric and inch readers.
                    intCentMicro = CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, _
                        myMaxInchFractionUp, myMaxInchFractionDown, _
                        myMinInchFractionUp, myMinInchFractionDown, _
                        myMaxMilli, myMinMilli)
            End Select

            CCalc.CentMicroMeterToMilliMeter(intCentMicro, dblTmpMilli)

            Return dblTmpMilli

        End Function

        ''' <summary>
        ''' 項目ID,項目ID値を返却
        ''' </summary>
        Public Sub GetData(ByRef strMilli As String)
            Dim strValue As String

            ' Double.ToString uses the current culture, so the decimal separator in the returned
            ' string follows the user's locale.
            strValue = GetGUI().ToString()

            strMilli = strValue
        End Sub

        ''' <summary>
        ''' Returns its argument unchanged; GetValue passes the millimetre text through it.
        ''' </summary>
        Public Function CreateValueList(ByVal _Value As String) As String
            Return _Value
        End Function

        ''' <summary>
        ''' 項目ID,項目ID値を返却
        ''' </summary>
        Public Function GetValue() As String
            ' Gives the same text as GetData, returned instead of set through a ByRef argument.
            Return CreateValueList(GetGUI().ToString())
        End Function

        ''' <summary>
        ''' 表示テキスト返却
        ''' </summary>
        Public Function GetText() As String
            ' Builds "name:value unit" from the visible box's own text rather than from the
            ' converted millimetre value.
            Select Case myUnitType
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                    Return (myItemName & ":" & numMetric.ValueText & lblUnit.Text)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                    Return (myItemName & ":" & numInch.ValueText & lblUnit.Text)
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                    ' Fraction text depends on which parts are zero. With no sixteenths only the
                    ' whole part and the inch unit appear, and a value of zero shows as "0" plus
                    ' the inch unit. With no whole part only the sixteenths and both unit texts
                    ' appear. For example, 1 and 5 sixteenths gives the name, "1 5", the label
                    ' text and the inch unit.
                    If numInchFractionDown.Value = 0 Then
                        Return (myItemName & ":" & numInchFractionUp.ValueText & myUnit)
                    Else
                        If numInchFractionUp.Value = 0 Then
                            Return (myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & myUnit)
                        Else
                            Return (myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & myUnit)
                        End If
                    End If
                Case Else
                    Return ("")
            End Select


        End Function

        ''' <summary>
        ''' 項目初期値設定、MAX/MIN値設定、リソース反映
        ''' </summary>
        ''' <param name="strAreaText">取扱範囲</param>
        Public Sub InitControl(ByVal objDefineItem As bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter.CDefineItem, _
                     ByVal strResource As String, ByVal enmUnitType As DataObjectV23.Device.Common.CEnumDefine.UnitType, _
                     ByRef strAreaText As String, _
                     ByVal enmNumericType As DataObjectV23.Device.Common.CEnumDefine.NumericType)
            ' The integer limits are computed once here and drive both the inch and fraction
            ' ranges, so all three modes share one millimetre range.
            Dim intCentMicroMeterMax As Integer
            Dim intCentMicroMeterMin As Integer

            '初期設定
            myUnitType = enmUnitType

            'Min/Max設定(ミリ)
            Select Case enmNumericType
                ' OtherSize sets a 50.8 mm (2 in) minimum in fraction mode, otherwise 30 mm for
                ' the two paper-feed keys. The maximum depends only on the key: 297 mm for X and
                ' 432 mm for Y.
                Case DataObjectV23.Device.Common.CEnumDefine.NumericType.OtherSize

                    Select Case enmUnitType
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                            myMinMilli = CDbl(50.8)
                        Case Else
                            Select Case strResource
                                Case "PaperFeedDimensionX"
                                    myMinMilli = CDbl(30)
                                Case "PaperFeedDimensionY"
                                    myMinMilli = CDbl(30)
                            End Select
                    End Select

                    Select Case strResource
                        Case "PaperFeedDimensionX"
                            myMaxMilli = CDbl(297)
                        Case "PaperFeedDimensionY"
                            myMaxMilli = CDbl(432)
                    End Select

                ' StandardSize uses a slightly wider maximum for the inch modes (50.8 mm, 2 in)
                ' than for metric (50 mm), with a minimum that differs per mode.
                Case DataObjectV23.Device.Common.CEnumDefine.NumericType.StandardSize
                    Select Case enmUnitType
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                            myMaxMilli = CDbl(50)
                            myMinMilli = CDbl(0.1)
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                            myMaxMilli = CDbl(50.8)
                            myMinMilli = CDbl(0.025)
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                            myMaxMilli = CDbl(50.8)
                            myMinMilli = CDbl(1.587)
                    End Select

                ' Coordinate shares one 30 mm maximum across modes; only the minimum varies with
                ' the unit.
                Case DataObjectV23.Device.Common.CEnumDefine.NumericType.Coordinate
                    myMaxMilli = CDbl(30)

                    Select Case enmUnitType
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                            myMinMilli = CDbl(0.1)
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                            myMinMilli = CDbl(0.025)
                        Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                            myMinMilli = CDbl(1.587)
                    End Select

            End Select

            'セントミクロン単位に変換
            CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intCentMicroMeterMax)
            ' The success flags of both conversions are ignored; on failure the integer limits
            ' keep whatever the conversion left in them.
            CCalc.MilliMeterToCentMicroMeter(myMinMilli, intCentMicroMeterMin)

            'Min/Max設定(インチ)　※ミクロン（１０^－6乗）表示にならないよう配慮する必要あり。
            GetRangeForInch(intCentMicroMeterMax, intCentMicroMeterMin, myMaxInch, myMinInch)

            'Min/Max設定(少数分数)
            GetRangeForInchFraction(intCentMicroMeterMax, intCentMicroMeterMin, _
                    myMaxInchFractionUp, myMaxInchFractionDown, _
                    myMinInchFractionUp, myMinInchFractionDown)

            'numMetric
            With numMetric
                ' Metric steps by 0.1 mm with one decimal, so limits finer than that are not
                ' reachable by the spin buttons.
                .Maximum = CDec(myMaxMilli)
                .Minimum = CDec(myMinMilli)
                .Top = 0
                .Left = 0
                .DecimalPlaces = 1
                .Increment = CType(0.1D, Decimal)
            End With

            'numInch
            With numInch
                .Maximum = CDec(myMaxInch)
                .Minimum = CDec(myMinInch)
                .Top = 0
                .Left = 0
                .DecimalPlaces = 3
                .Increment = CType(0.001D, Decimal)
            End With
            'numInchFraction
            With numInchFractionUp
                ' The Up box holds whole inches only, limited by the whole parts of the limits;
                ' the sixteenths part of the limits is not applied here.
                .Maximum = CDec(myMaxInchFractionUp)
                .Minimum = CDec(myMinInchFractionUp)
                .Top = 0
                .Left = 0
                .DecimalPlaces = 0
                .Increment = CType(1D, Decimal)
            End With

            With numInchFractionDown
                ' The Down box always spans 0 to 15 sixteenths, whatever the limits.
                .Maximum = CDec(15)
                .Minimum = CDec(0)
                .Top = numInchFractionUp.Top
                ' Placed on the same row, 4 pixels to the right of the whole-inch box.
                .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
                .DecimalPlaces = 0
            End With
            ' リソース反映
            myItemName = Library.CResource.GetResource(strResource, "", "")

            'ユニットタイプに応じた設定
            Select Case myUnitType
                ' Only the boxes for the chosen mode are made visible; the other boxes keep the
                ' values set above but stay hidden.
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                    lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                    myUnit = lblUnit.Text
                    numMetric.Visible = True
                    numInch.Visible = False
                    numInchFractionUp.Visible = False
                    numInchFractionDown.Visible = False
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                    lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                    myUnit = lblUnit.Text
                    numInch.Visible = True
                    numMetric.Visible = False
                    numInchFractionUp.Visible = False
                    numInchFractionDown.Visible = False
                Case DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                    lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                    ' The label and myUnit differ in this mode; GetText relies on the difference
                    ' to show both texts.
                    myUnit = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                    numInchFractionUp.Visible = True
                    numInchFractionDown.Visible = True
                    numInch.Visible = False
                    numMetric.Visible = False
            End Select


            '（多言語対応）取扱範囲設定
            If Not (strAreaText Is Nothing) Then
                Dim strText As String, strValueText As String
                strText = Library.CResource.GetResource("Useful_ValueArea", "", "")

                '取扱範囲(StrOther)
                Select Case myUnitType
                    Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Metric
                        ' CStr formats the limits with the current culture, like GetData.
                        strAreaText &= " " & String.Format(strText, CStr(myMinMilli), CStr(myMaxMilli))
                    Case DataObjectV23.Device.Common.CEnumDefine.UnitType.Inch
                        strAreaText &= " " & String.Format(strText, CStr(myMinInch), CStr(myMaxInch))
                    Case DataObjectV23.Device.Common.CEnumDefine.UnitType.InchFraction
                        strValueText = ""
                        ' Zero parts are omitted. For example, whole 2 and sixteenths 0 gives "2 "
                        ' with a trailing space, whole 0 and sixteenths 1 gives "1/16", and both
                        ' zero give an empty string.
                        If myMinInchFractionUp <> 0 Then
                            strValueText &= CStr(myMinInchFractionUp) & " "
                        End If
                        If myMinInchFractionDown <> 0 Then
                            strValueText &= CStr(myMinInchFractionDown) & "/16"
                        End If
                        Dim strValueText2 As String = ""
                        If myMaxInchFractionUp <> 0 Then
                            strValueText2 &= CStr(myMaxInchFractionUp) & " "
                        End If
                        If myMaxInchFractionDown <> 0 Then
                            strValueText2 &= CStr(myMaxInchFractionDown) & "/16"
                        End If
                        strAreaText &= " " & String.Format(strText, strValueText, strValueText2)

                End Select

            End If

        End Sub

        ''' <summary>
        ''' インチ用のMIN/MAXを取得（少数第三位までの表示）
        ''' </summary>
        ''' <param name="intMicroMeterMax">元になるMAX値</param>
        ''' <param name="intMicroMeterMin">元になるMIN値</param>
        ''' <param name="dblMaxInch">変換後、最大値</param>
        ''' <param name="dblMinInch">変換後、最小値</param>
        Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
            ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
            ' Both limits are turned into inches through CCalc, then scaled by 1000 to work on
            ' three decimal places.
            Dim dblSaveInch As Double
            Dim dblCalcMoveNum As Double
            Dim dblGetedInch As Double

            '移動するための桁数
            dblCalcMoveNum = Math.Pow(10, 3)

            CCalc.CentMicroMeterToInch(intMicroMeterMax, dblSaveInch)
            CCalc.CentMicroMeterToInch(intMicroMeterMin, dblGetedInch)

            'MAX
            '　小数第４位以下切り捨て(10^-4)
            dblMaxInch = CDbl(CDec(Fix(dblSaveInch * dblCalcMoveNum) / dblCalcMoveNum))

            'MIN
            '　機能精細度から算出されたMINが小数第４位以下に満たない場合、小数第３位で切り上げる。
            If Fix(dblGetedInch * dblCalcMoveNum / dblCalcMoveNum) = dblGetedInch Then
                dblMinInch = CDbl(CDec(dblGetedInch))
            Else
                dblMinInch = CDbl(CDec(Fix(dblGetedInch * dblCalcMoveNum + 1) / dblCalcMoveNum))
            End If

        End Sub

        ''' <summary>
        ''' インチ用のMIN/MAX（帯分数）を取得
        ''' </summary>
        ''' <param name="intMicroMeterMax">元になるMAX値</param>
        ''' <param name="intMicroMeterMin">元になるMIN値</param>
        Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
            ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, _
            ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)

            Dim dblKetaNum As Double
            Dim dblSaveInch As Double
            Dim dblGetedInch As Double

            dblKetaNum = 1

            '分数とは、インチ値を指す。
            CCalc.CentMicroMeterToInch(intMicroMeterMax, dblSaveInch)
            ' FloatToFraction below splits each limit into a whole part and a count of sixteenths,
            ' given as the denominator 16.
            CCalc.CentMicroMeterToInch(intMicroMeterMin, dblGetedInch)

            '整数部と小数部に分ける
            CCalc.FloatToFraction(dblSaveInch, 16, intMaxInchFractionUp, intMaxInchFractionDown)
            CCalc.FloatToFraction(dblGetedInch, 16, intMinInchFractionUp, intMinInchFractionDown)

        End Sub

        ''' <summary>
        ''' Each key-up and value-change handler forwards to the Changed method for its mode; the
        ''' fraction handlers serve both fraction boxes.
        ''' </summary>
        Private Sub numInch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ChangedInchValue()
        End Sub
        Private Sub numInchFraction_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ChangedFractionInchValue()
        End Sub

        Private Sub numMetric_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ChangedMetricValue()
        End Sub

        Private Sub numInch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)    'ValueChangedで変更イベント捕捉
            ChangedInchValue()
        End Sub
        Private Sub numInchFraction_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ChangedFractionInchValue()
        End Sub
        Private Sub numMetric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ChangedMetricValue()
        End Sub

        ''' <summary>
        ''' The three Changed methods are identical; each only raises DataChanged with this control
        ''' as sender.
        ''' </summary>
        Private Sub ChangedInchValue()
            RaiseEvent DataChanged(Me)
        End Sub

        Private Sub ChangedFractionInchValue()
            RaiseEvent DataChanged(Me)
        End Sub

        Private Sub ChangedMetricValue()
            RaiseEvent DataChanged(Me)
        End Sub

        ''' <summary>
        ''' GUI変換後イベントハンドラ解除
        ''' </summary>
        Private Sub RemoveHandlerProcess()
            ' RemoveHandler on a handler that is not attached does nothing, so the first SetData
            ' call can run this before any AddHandlerProcess.
            RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
            RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
            ' Both fraction boxes share one handler, so a change to either raises DataChanged
            ' once.
            RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
            RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
        End Sub

        ''' <summary>
        ''' GUI変換後イベントハンドラ登録
        ''' </summary>
        Private Sub AddHandlerProcess()
            ' Must stay paired one-for-one with RemoveHandlerProcess; a box added here but not
            ' removed there would gain an extra subscription on every SetData call.
            AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
            AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
            AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
            AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
        End Sub


    End Class
End Namespace
