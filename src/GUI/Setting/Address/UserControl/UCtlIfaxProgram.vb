' Holds the editing form for an Internet fax destination: an address text box plus a capability
' group whose compression, original width and resolution are chosen in three combo boxes and
' switched on by one checkbox. The control is built with device info, then InitControl sets up the
' controls and fills the combo lists. After that, ObjectToGUI loads a CIfaxMode and CCapability
' into the controls, and GUIToObject writes them back. The checkbox state decides both whether the
' combos can be edited and whether their selections or fixed defaults (MH, A4, 200_200) are
' stored.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram
    ' ************************************************************************************************
    '   変数
    ' ************************************************************************************************
    Private myDeviceInfo As CDevice
    ' ************************************************************************************************
    '   関数名 : New
    '   機能   : コンストラクタ
    '   備考   : None
    ' ************************************************************************************************
    Public Sub New(ByVal _DeviceInfo As CDevice)

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
        Call myInit(_DeviceInfo)

    End Sub
    ' ************************************************************************************************
    '   関数名 : myInit
    '   備考   : None
    ' ************************************************************************************************
    Private Sub myInit(ByVal _DeviceInfo As CDevice)
        ' Kept because InitControl needs it to build the paper size list, which is the only list
        ' that depends on the device, so this must be set before InitControl runs.
        myDeviceInfo = _DeviceInfo
    End Sub
  
    ' ************************************************************************************************
    '   関数名 : ObjectToGUI
    '   機能   : オブジェクトの値をGUIのコントロールに設定する
    '   備考   : None
    ' ************************************************************************************************
    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)

        ' Combos start enabled on every load and are disabled again at the end only when the
        ' capability flag is off, so a previous load cannot leave them disabled.
        cmbComp.Enabled = True
        cmbSize.Enabled = True
        cmbReso.Enabled = True

        With objIfaxMode
            txtAddress.Text = .ToInfo
        End With

        With objCapability
            chkIfaxSetting.Checked = .IsIfaxCapability

            ' Flags are tested from strongest compression down and the first true one wins; for
            ' example IsMmr and IsMh both true shows "MMR". With no flag set the combo falls back
            ' to "MH".
            With .Compression
                If .IsMmr Then
                    cmbComp.SelectedValue = "MMR"
                ElseIf .IsMr Then
                    cmbComp.SelectedValue = "MR"
                ElseIf .IsMh Then
                    cmbComp.SelectedValue = "MH"
                Else
                    cmbComp.SelectedValue = "MH"
                End If
            End With

            ' Same priority from the widest original: width3 gives A3, width2 gives B4, width1
            ' gives A4, and no flag set shows A4. These keys must match items that InitControl
            ' loaded into the combo.
            With .PaperCapability
                If .IsFaxOriginalWidth3 Then
                    cmbSize.SelectedValue = "A3"
                ElseIf .IsFaxOriginalWidth2 Then
                    cmbSize.SelectedValue = "B4"
                ElseIf .IsFaxOriginalWidth1 Then
                    cmbSize.SelectedValue = "A4"
                Else
                    cmbSize.SelectedValue = "A4"
                End If
            End With

            ' Tested from 600_600 down to 200_100. IsResol300_300 is not tested, so an object
            ' whose only flag is 300x300 shows the 200_200 default.
            With .ResolutionCapability
                If .IsResol600_600 Then
                    cmbReso.SelectedValue = "600_600"
                ElseIf .IsResol400_400 Then
                    cmbReso.SelectedValue = "400_400"
                ElseIf .IsResol200_200 Then
                    cmbReso.SelectedValue = "200_200"
                ElseIf .IsResol200_100 Then
                    cmbReso.SelectedValue = "200_100"
                Else
                    cmbReso.SelectedValue = "200_200"
                End If
            End With
        End With

        ' Disabling comes after the selections are made, so when the capability is off the stored
        ' values stay visible but cannot be changed.
        If chkIfaxSetting.Checked = False Then
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If
    End Sub
    ' ************************************************************************************************
    '   関数名 : GUIToObject
    '   機能   : GUIのコントロールの値をオブジェクトに設定する
    '   備考   : None
    ' ************************************************************************************************
    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)

        With objIfaxMode
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            .IsIfaxCapability = chkIfaxSetting.Checked

            ' All three flags are cleared first, so at most one ends true. If SelectedValue is
            ' Nothing or an unlisted string, CType gives Nothing or that string, no Case matches,
            ' and all flags stay false.
            With .Compression
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                ' With the checkbox off the combo is ignored and MH is written, which matches the
                ' fallback ObjectToGUI shows for an object with no flag set.
                If chkIfaxSetting.Checked = True Then
                    Select Case CType(cmbComp.SelectedValue, String)
                        Case "MMR"
                            .IsMmr = True
                        Case "MR"
                            .IsMr = True
                        Case "MH"
                            .IsMh = True
                    End Select
                Else
                    .IsMh = True
                End If
            End With
  
            With .PaperCapability
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False

                If chkIfaxSetting.Checked = True Then
                    Select Case CType(cmbSize.SelectedValue, String)
                        Case "A3"
                            .IsFaxOriginalWidth3 = True
                        Case "B4"
                            .IsFaxOriginalWidth2 = True
                        Case "A4"
                            .IsFaxOriginalWidth1 = True
                    End Select
                Else
                    ' The unchecked default is width1, matching the A4 fallback in ObjectToGUI.
                    .IsFaxOriginalWidth1 = True
                End If
            End With

            With .ResolutionCapability
                ' All five flags are cleared, including 300x300, which has no combo key here, so
                ' saving always drops a stored 300x300 flag.
                .IsResol600_600 = False
                .IsResol400_400 = False
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False
                ' The combo key picks the one flag to set; with the checkbox off, 200x200 is
                ' written whatever the combo shows.
                If chkIfaxSetting.Checked = True Then
                    Select Case CType(cmbReso.SelectedValue, String)
                        Case "600_600"
                            .IsResol600_600 = True
                        Case "400_400"
                            .IsResol400_400 = True
                        Case "200_200"
                            .IsResol200_200 = True
                        Case "200_100"
                            .IsResol200_100 = True
                    End Select
                Else
                    .IsResol200_200 = True
                End If
            End With
        End With
    End Sub
    ' ************************************************************************************************
    '   関数名 : InitControl
    '   備考   : None
    ' ************************************************************************************************
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)

        ' The address box takes its definition from objDefine.ToInfo, is limited to numbers,
        ' letters and symbols, and is tied to its access label, the shared required-field label
        ' and the tooltip.
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Number_Alphabet_Symbol, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

        CCheckBox.InitControl(chkIfaxSetting, objToolTip)

        ' Each combo is set up with its access label and the tooltip before its items are loaded
        ' below.
        CComboBox.InitControl(Nothing, cmbComp, lblComp_Acs, objToolTip)
        CComboBox.InitControl(Nothing, cmbSize, lblSize_Acs, objToolTip)
        CComboBox.InitControl(Nothing, cmbReso, lblReso_Acs, objToolTip)

        Call CFormUtility.SetComboBoxItem(cmbComp, CProgramKey.GetCompressionItemList())
        ' Only the paper size list is built from myDeviceInfo, so the sizes offered can differ
        ' from one device to another.
        Call CFormUtility.SetComboBoxItem(cmbSize, CProgramKey.GetPaperSizeItemList(Me.myDeviceInfo))
        Call CFormUtility.SetComboBoxItem(cmbReso, CProgramKey.GetResolutionItemList())
    End Sub

    ''' <summary>
    ''' Keeps the three combos enabled in step with the checkbox when the user toggles it. Setting
    ''' Checked in ObjectToGUI also raises this event when the value changes.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged

        If chkIfaxSetting.Checked Then
            cmbComp.Enabled = True
            cmbSize.Enabled = True
            cmbReso.Enabled = True
        Else
            cmbComp.Enabled = False
            cmbSize.Enabled = False
            cmbReso.Enabled = False
        End If
    End Sub
End Class
End Namespace
