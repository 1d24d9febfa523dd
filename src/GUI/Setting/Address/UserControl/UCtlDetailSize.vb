Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of the original size: detected by the device (AutoInfo), a standard size
''' (SizeCode) fed in a direction, or a size of its own (Dimension X and Y, in millimetres).
''' </summary>
Public Class UCtlDetailSize

    ''' <summary>Raised when any part of the size changes.</summary>
    Public Event DataChanged(ByVal sender As Object)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    ''' <summary>The size given to SetData: the parts this editor does not change are kept from it.</summary>
    Private myOriginalSize As New COriginalSize
#End Region

#Region "Method"
    ''' <summary>The parameter info gives the automatic text.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        rdoAuto_Acs.Text = myParameterInfo.MsgFuncAUTO
        GUI.UserComponent.CRadioButton.InitControl(rdoAuto_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoStandard_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoCustom_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoPortrait_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoLandscape_Acs, objToolTip)
        GUI.UserComponent.CComboBox.InitControl(Nothing, cmbSizeCode, Nothing, objToolTip)
    End Sub

    ''' <summary>
    ''' Shows the size. The standard sizes are those the device offers for the key's line; the
    ''' custom size is in inches on a North American device, otherwise in millimetres.
    ''' </summary>
    Public Sub SetData(ByVal objOriginalSize As COriginalSize, ByVal objDeviceInfo As DataObjectV23.CDevice, ByVal objProgramKey As DataObjectV23.Device.Address.CProgramKey)
        Dim enmUnitType As CEnumDefine.UnitType = CEnumDefine.UnitType.Metric

        myOriginalSize = objOriginalSize.Copy
        If objDeviceInfo.WhatIsMyMarketArea = CEnumDefine.MarketAreaType.NorthAmerica Then
            enmUnitType = CEnumDefine.UnitType.Inch
        End If

        cmbSizeCode.Items.Clear()
        For Each objItem As CComboBoxListItem In Utility.CProgramKey.GetPaperSizeItemList(objDeviceInfo, objProgramKey)
            cmbSizeCode.Items.Add(objItem)
        Next

        With Validater.DefAddress_ProgramKey.ScanConfiguration.OriginalSize.Dimension
            ctlSizeX.InitControl(.X, "PaperFeedDimensionX", enmUnitType, Nothing, CEnumDefine.NumericType.OtherSize)
            ctlSizeY.InitControl(.Y, "PaperFeedDimensionY", enmUnitType, Nothing, CEnumDefine.NumericType.OtherSize)
        End With

        With objOriginalSize
            cmbSizeCode.SelectedIndex = UCtlDetailCombo.IndexOfValue(cmbSizeCode, .SizeCode)
            rdoPortrait_Acs.Checked = (.FeedDirection = "Portrait")
            rdoLandscape_Acs.Checked = (.FeedDirection = "Landscape")
            ctlSizeX.SetData(.Dimension.X)
            ctlSizeY.SetData(.Dimension.Y)
            If .IsAutoInfo Then
                rdoAuto_Acs.Checked = True
            ElseIf .SizeCode <> "" Then
                rdoStandard_Acs.Checked = True
            Else
                rdoCustom_Acs.Checked = True
            End If
        End With

        SetEnabled()
    End Sub

    ''' <summary>
    ''' Writes the choice into the size: automatic sets AutoInfo only; a standard size also
    ''' writes SizeCode and FeedDirection; a custom size clears SizeCode and writes Dimension.
    ''' </summary>
    Public Sub GetData(ByRef objOriginalSize As COriginalSize)
        With objOriginalSize
            .IsAutoInfo = rdoAuto_Acs.Checked
            If rdoStandard_Acs.Checked Then
                If cmbSizeCode.SelectedItem IsNot Nothing Then
                    .SizeCode = CType(cmbSizeCode.SelectedItem, CComboBoxListItem).ValueMember
                End If
                If rdoPortrait_Acs.Checked Then
                    .FeedDirection = "Portrait"
                ElseIf rdoLandscape_Acs.Checked Then
                    .FeedDirection = "Landscape"
                End If
            ElseIf rdoCustom_Acs.Checked Then
                .SizeCode = ""
                ctlSizeX.GetData(.Dimension.X)
                ctlSizeY.GetData(.Dimension.Y)
            End If
        End With
    End Sub

    ''' <summary>The comparison text of a size, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnAuto As Boolean, ByVal strSizeCode As String, ByVal strFeedDirection As String, _
                                    ByVal strX As String, ByVal strY As String) As String
        Return CStr(blnAuto) & "," & strSizeCode & "," & strFeedDirection & "," & strX & "," & strY
    End Function

    Public Function GetValue() As String
        Dim objSize As COriginalSize = myOriginalSize.Copy
        GetData(objSize)
        With objSize
            Return CreateValueList(.IsAutoInfo, .SizeCode, .FeedDirection, .Dimension.X, .Dimension.Y)
        End With
    End Function

    ''' <summary>The automatic text, the standard size's name and feed, or the custom size.</summary>
    Public Function GetText() As String
        If rdoAuto_Acs.Checked Then
            Return myParameterInfo.MsgFuncAUTO
        ElseIf rdoStandard_Acs.Checked Then
            Dim strText As String = ""
            If cmbSizeCode.SelectedItem IsNot Nothing Then
                strText = CType(cmbSizeCode.SelectedItem, CComboBoxListItem).DisplayMember
            End If
            If rdoPortrait_Acs.Checked Then
                strText = strText & " " & rdoPortrait_Acs.Text
            ElseIf rdoLandscape_Acs.Checked Then
                strText = strText & " " & rdoLandscape_Acs.Text
            End If
            Return strText
        End If
        Return ctlSizeX.GetText() & " " & ctlSizeY.GetText()
    End Function

    ''' <summary>Moves the focus to the part of the first failed item of the last check.</summary>
    Public Sub SetFocusErrorControl()
        Select Case CType(Validater.ErrorLists(0), ErrorListItem).ErrorItem_PROGRAM_KEY
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_AutoInfo
                rdoAuto_Acs.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_SizeCode
                cmbSizeCode.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_FeedDirection
                rdoPortrait_Acs.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_X
                ctlSizeX.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalSize_Dimension_Y
                ctlSizeY.Focus()
        End Select
    End Sub

    ''' <summary>Only the parts of the chosen kind of size can be edited.</summary>
    Private Sub SetEnabled()
        cmbSizeCode.Enabled = rdoStandard_Acs.Checked
        pnlFeed.Enabled = rdoStandard_Acs.Checked
        ctlSizeX.Enabled = rdoCustom_Acs.Checked
        ctlSizeY.Enabled = rdoCustom_Acs.Checked
    End Sub
#End Region

#Region "Event"
    Private Sub rdoKind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAuto_Acs.CheckedChanged, rdoStandard_Acs.CheckedChanged, rdoCustom_Acs.CheckedChanged
        SetEnabled()
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me)
        End If
    End Sub

    Private Sub rdoFeed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPortrait_Acs.CheckedChanged, rdoLandscape_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me)
        End If
    End Sub

    Private Sub cmbSizeCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSizeCode.SelectedIndexChanged
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub ctlSize_DataChanged(ByVal sender As Object) Handles ctlSizeX.DataChanged, ctlSizeY.DataChanged
        RaiseEvent DataChanged(Me)
    End Sub
#End Region

End Class
End Namespace
