Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' One quota row of UCtlLimitSettingAll: its title, the limit as it was, the "set" switch with the
''' new limit and its allowed range, and the current counter value.
''' </summary>
Public Class UCtlLimitSetting

#Region "Event"
    ''' <summary>Raised when the "set" switch changes.</summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"
    Public Property TitleLabel() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

    ''' <summary>The limit as it was before editing.</summary>
    Public Property LimitDefaultValue() As String
        Get
            Return lblLimitDefault.Text
        End Get
        Set(ByVal Value As String)
            lblLimitDefault.Text = Value
        End Set
    End Property

    Public Property SettingLabel() As String
        Get
            Return chkSetting_Acs.Text
        End Get
        Set(ByVal Value As String)
            chkSetting_Acs.Text = Value
        End Set
    End Property

    ''' <summary>The new limit.</summary>
    Public Property LimitSettingValue() As String
        Get
            Return txtLimit.Text
        End Get
        Set(ByVal Value As String)
            txtLimit.Text = Value
        End Set
    End Property

    ''' <summary>The allowed range, e.g. "(1-9999999)".</summary>
    Public Property MaxLabel() As String
        Get
            Return lblMax.Text
        End Get
        Set(ByVal Value As String)
            lblMax.Text = Value
        End Set
    End Property

    Public Property CounterValue() As String
        Get
            Return lblCounter.Text
        End Get
        Set(ByVal Value As String)
            lblCounter.Text = Value
        End Set
    End Property

    ''' <summary>The "set" switch: the limit is on.</summary>
    Public Property DoSetting() As Boolean
        Get
            Return chkSetting_Acs.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkSetting_Acs.Checked = Value
        End Set
    End Property
#End Region

#Region "Methods - Public"
    ''' <summary>
    ''' The range label and the input length come from the limit's definition, as in
    ''' CResultCounterLimitSetting.SetControls.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByRef objToolTip As ToolTip)
        Dim strMax As String = ""
        If IsNumeric(objDefineItem.Max) Then
            strMax = objDefineItem.Max
        ElseIf IsNumeric(objDefineItem.MaxLength) Then
            strMax = "".PadLeft(CInt(objDefineItem.MaxLength), "9"c)
        End If
        If strMax <> "" Then
            lblMax.Text = "(1-" & strMax & ")"
        End If
        If IsNumeric(objDefineItem.MaxLength) Then
            txtLimit.MaxLength = CInt(objDefineItem.MaxLength)
        End If
        If objToolTip IsNot Nothing Then
            objToolTip.SetToolTip(txtLimit, lblTitle.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows the limit, its counter and the limit as it was. A switch that differs across the
    ''' edited entries (objLimitBox Indeterminate) is shown Indeterminate, a value that differs
    ''' is shown empty.
    ''' </summary>
    Public Sub SetData(ByVal blnIsLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String, _
                       ByVal objLimitBox As CLimitBox, _
                       ByVal blnOriginalIsLimitOn As Boolean, ByVal strOriginalLimit As String)
        If objLimitBox.CheckState = CheckState.Indeterminate Then
            chkSetting_Acs.ThreeState = True
            chkSetting_Acs.CheckState = CheckState.Indeterminate
        Else
            chkSetting_Acs.Checked = blnIsLimitOn
        End If
        If objLimitBox.Equals Then
            txtLimit.Text = strLimit
        Else
            txtLimit.Text = ""
        End If
        If blnOriginalIsLimitOn Then
            lblLimitDefault.Text = strOriginalLimit
        Else
            lblLimitDefault.Text = "-"
        End If
        lblCounter.Text = strCounter
        SetEnabled()
    End Sub

    ''' <summary>
    ''' Returns the switch and the limit; an Indeterminate switch leaves both as they were, and
    ''' objLimitBox takes the switch's state so that CLimitBox.Move leaves the entries alone.
    ''' </summary>
    Public Sub GetData(ByRef blnIsLimitOn As Boolean, ByRef strLimit As String, ByVal objLimitBox As CLimitBox)
        objLimitBox.CheckState = chkSetting_Acs.CheckState
        If chkSetting_Acs.CheckState <> CheckState.Indeterminate Then
            blnIsLimitOn = chkSetting_Acs.Checked
            strLimit = txtLimit.Text
        End If
    End Sub
#End Region

#Region "Methods - Private"
    Private Sub SetEnabled()
        txtLimit.Enabled = (chkSetting_Acs.CheckState = CheckState.Checked)
    End Sub

    Private Sub chkSetting_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetting_Acs.CheckedChanged
        SetEnabled()
        RaiseEvent CheckedChanged(Me, e)
    End Sub

    ''' <summary>Going between Indeterminate and Checked does not change Checked.</summary>
    Private Sub chkSetting_Acs_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetting_Acs.CheckStateChanged
        SetEnabled()
    End Sub
#End Region

End Class
End Namespace
