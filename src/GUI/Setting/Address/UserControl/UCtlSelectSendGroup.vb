' Two radio buttons choose between the Scan and Fax send groups. ObjectToGUI checks a button from
' the strings "Scan" or "Fax", and GUIToObject turns the checked state back into one of those
' strings. Each button's CheckedChanged handler passes its state and enum value to
' DoCheckChangedEvent, which raises SendGroupChanged only for the button that became checked. The
' two Enabled properties let the host disable either choice.
Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendGroup

    ''' <summary>
    ''' 宛先系統変更時のデリゲート
    ''' </summary>
    Public Delegate Sub SendGroupEventHandler(ByVal sendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType)

    ''' <summary>
    ''' 宛先見出し設定時のイベント
    ''' </summary> 
    Public Event SendGroupChanged As SendGroupEventHandler

    ' **********************************************************************
    ' 公開Method
    ' **********************************************************************
#Region "公開Method"
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
         
    End Sub


    ''' <summary>
    ''' オブジェクト　⇒　GUI
    ''' </summary>
    ''' <param name="strSendGroup"></param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal strSendGroup As String)

        ' Any string other than "Scan" or "Fax" leaves both buttons as they were.
        Select Case strSendGroup
            Case "Scan"
                ' Changing Checked here fires CheckedChanged, so listeners of SendGroupChanged can
                ' be called during ObjectToGUI.
                rdoScanGroup_Acs.Checked = True
                rdoFaxGroup_Acs.Checked = False
            Case "Fax"
                rdoScanGroup_Acs.Checked = False
                rdoFaxGroup_Acs.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objToolTip"></param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByRef objToolTip As ToolTip)

        ' スキャナ宛先系統
        GUI.UserComponent.CRadioButton.InitControl(rdoScanGroup_Acs, objToolTip)

        ' Fax宛先系統
        GUI.UserComponent.CRadioButton.InitControl(rdoFaxGroup_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' GUI　⇒　オブジェクト
    ''' </summary>
    ''' <param name="strSendGroup"></param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef strSendGroup As String)

        ' If the Scan button is not checked, the result is "Fax", even when neither button is
        ' checked.
        If rdoScanGroup_Acs.Checked = True Then
            ' スキャナ宛先系統
            strSendGroup = "Scan"

        Else
            ' ファクス宛先系統
            strSendGroup = "Fax"
        End If

    End Sub
#End Region

    ' **********************************************************************
    ' 内部Method
    ' **********************************************************************
#Region "内部Method"
    ''' <summary>
    ''' チェック変更イベント呼び出し処理
    ''' </summary>
    ''' <param name="blnChecked"></param>
    ''' <param name="objSendGroupType"></param>
    ''' <remarks></remarks>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean _
                                  , ByVal objSendGroupType As DataObjectV23.Device.Common.CEnumDefine.SendGroupType)

        ' チェックをつけたときのみに呼び出し
        If blnChecked = False Then
            ' A switch fires CheckedChanged on both buttons, one with False and one with True;
            ' this early exit keeps it to one event per switch.
            Exit Sub
        End If
        
        ' Listeners get the enum value for the newly checked button, not the string used by
        ' GUIToObject.
        RaiseEvent SendGroupChanged(objSendGroupType)
    End Sub
#End Region

    ' **********************************************************************
    ' イベント
    ' **********************************************************************
#Region "イベント"

    ''' <summary>
    ''' ファクス宛先系統チェック状態変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoFaxGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFaxGroup_Acs.CheckedChanged
        ' The Fax button passes SendGroupType.Fax with its new checked state.
        DoCheckChangedEvent(rdoFaxGroup_Acs.Checked, DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Fax)
    End Sub

    ''' <summary>
    ''' スキャナ宛先系統チェック状態変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoScanGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoScanGroup_Acs.CheckedChanged
        ' The Scan button passes SendGroupType.Scan with its new checked state.
        DoCheckChangedEvent(rdoScanGroup_Acs.Checked, DataObjectV23.Device.Common.CEnumDefine.SendGroupType.Scan)
    End Sub
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' スキャン宛先系統のenable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScanGroupEnabled() As Boolean
        Get
            ' This property reads and writes the button's Enabled flag directly and stores no
            ' state of its own.
            Return rdoScanGroup_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoScanGroup_Acs.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' ファックス宛先系統のenable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FaxGroupEnabled() As Boolean
        Get
            ' Same as ScanGroupEnabled, but for the Fax button.
            Return rdoFaxGroup_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoFaxGroup_Acs.Enabled = value
        End Set
    End Property

#End Region

End Class
End Namespace
