' Lets the user pick one send mode from a set of radio buttons and reports the choice in two ways.
' Each button's CheckedChanged handler passes the button's new state and its matching
' CEnumDefine.SendModeType to DoCheckChangedEvent, which raises SendModeChanged only for the
' button that has just become checked. GUIToObject reads the checked button back as a text code,
' and ObjectToGUI selects the Email button. InitControl is meant to run before use: it prepares
' every button with one shared tooltip and then hides the box-fax button. The *Enabled properties
' read and write each button's Enabled state directly.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.CRadioButton

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendModeProgram

#Region "Events"
    ''' <summary>
    ''' Subscribers get the enum value of the newly checked button, not the sender or a text code,
    ''' so they never need to know which control changed.
    ''' </summary>
    Public Delegate Sub SendModeEventHandler(ByVal sendModeType As CEnumDefine.SendModeType)
    Public Event SendModeChanged As SendModeEventHandler
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' All checked-state handlers send their changes through here, so the rule about which changes
    ''' are reported lives in one place.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendModeType As CEnumDefine.SendModeType)
        ' CheckedChanged fires when a button is unchecked as well as when it is checked, so
        ' without this test a change of selection could report the mode that was just left.
        If blnChecked = True Then
            RaiseEvent SendModeChanged(objSendModeType)
        End If
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Selects Email whatever strSendMode holds. If Email was not already checked, setting Checked
    ''' runs rdoEmail_Acs_CheckedChanged, which raises SendModeChanged(Email) during the load.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal strSendMode As String)
        Me.rdoEmail_Acs.Checked = True
    End Sub

    ''' <summary>
    ''' Writes the text code of the first checked button, in this order, into the caller's variable
    ''' through ByRef. For example, with Ftp checked, strSendMode becomes "Ftp".
    ''' </summary>
    Public Sub GUIToObject(ByRef strSendMode As String)
        If Me.rdoEmail_Acs.Checked Then
            strSendMode = "Email"
        ElseIf Me.rdoFtp_Acs.Checked Then
            strSendMode = "Ftp"
        ElseIf Me.rdoSmb_Acs.Checked Then
            strSendMode = "Smb"
        ElseIf Me.rdoFax_Acs.Checked Then
            strSendMode = "Fax"
        ElseIf Me.rdoBox_Acs.Checked Then
            strSendMode = "Box"

        ElseIf Me.rdoIfax_Acs.Checked Then
            strSendMode = "Ifax"
        ElseIf Me.rdoSpeedDial_Acs.Checked Then
            ' The speed-dial button maps to the code "Abbr", which matches
            ' CEnumDefine.SendModeType.Abbr in its handler.
            strSendMode = "Abbr"
        ElseIf Me.rdoGroup_Acs.Checked Then
            ' The group button maps to "GroupAbbr", which matches SendModeType.GroupAbbr.
            strSendMode = "GroupAbbr"
        ElseIf Me.rdoNone_Acs.Checked Then
            strSendMode = "None"
        ElseIf Me.rdoSipFax_Acs.Checked Then
            strSendMode = "SipFax"
        ElseIf Me.rdoIPAddressFax_Acs.Checked Then
            ' If no listed button is checked, strSendMode keeps the value it had on entry. The
            ' box-fax button has no branch, so when it alone is checked the value is also left
            ' unchanged.
            strSendMode = "IPAddressFax"
        End If
    End Sub

    ''' <summary>
    ''' Initiates Control from an object
    ''' </summary>
    ''' <param name="objToolTip">ToolTip object</param>
    Public Sub InitControl(ByRef objToolTip As ToolTip)
        ' All twelve buttons, including the box-fax button, receive the same ToolTip instance.
        CRadioButton.InitControl(rdoNone_Acs, objToolTip)
        CRadioButton.InitControl(rdoGroup_Acs, objToolTip)
        CRadioButton.InitControl(rdoSpeedDial_Acs, objToolTip)
        CRadioButton.InitControl(rdoIfax_Acs, objToolTip)
        CRadioButton.InitControl(rdoSipFax_Acs, objToolTip)
        CRadioButton.InitControl(rdoIPAddressFax_Acs, objToolTip)
        CRadioButton.InitControl(rdoBoxFax_Acs, objToolTip)
        CRadioButton.InitControl(rdoBox_Acs, objToolTip)
        CRadioButton.InitControl(rdoSmb_Acs, objToolTip)
        CRadioButton.InitControl(rdoFtp_Acs, objToolTip)
        CRadioButton.InitControl(rdoFax_Acs, objToolTip)
        CRadioButton.InitControl(rdoEmail_Acs, objToolTip)
        ' Hiding the box-fax button comes after its InitControl call, so it is still initialised
        ' like the others but cannot be seen.
        rdoBoxFax_Acs.Visible = False
    End Sub
#End Region

#Region "Public reset method"

#End Region

#Region "Event handlers"

    Private Sub rdoBox_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBox_Acs.CheckedChanged
        DoCheckChangedEvent(rdoBox_Acs.Checked, CEnumDefine.SendModeType.Box)
    End Sub

    ''' <summary>
    ''' This handler makes no DoCheckChangedEvent call, so checking the box-fax button never raises
    ''' SendModeChanged.
    ''' </summary>
    Private Sub rdoBoxFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBoxFax_Acs.CheckedChanged
    End Sub

    Private Sub rdoEmail_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEmail_Acs.CheckedChanged
        DoCheckChangedEvent(rdoEmail_Acs.Checked, CEnumDefine.SendModeType.Email)
    End Sub

    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFax_Acs.Checked, CEnumDefine.SendModeType.Fax)
    End Sub

    Private Sub rdoFtp_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFtp_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFtp_Acs.Checked, CEnumDefine.SendModeType.Ftp)
    End Sub

    Private Sub rdoGroup_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoGroup_Acs.CheckedChanged
        DoCheckChangedEvent(rdoGroup_Acs.Checked, CEnumDefine.SendModeType.GroupAbbr)
    End Sub

    Private Sub rdoIfax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIfax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIfax_Acs.Checked, CEnumDefine.SendModeType.Ifax)
    End Sub

    Private Sub rdoIPAddressFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIPAddressFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIPAddressFax_Acs.Checked, CEnumDefine.SendModeType.IPAddressFax)
    End Sub

    Private Sub rdoNone_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNone_Acs.CheckedChanged
        DoCheckChangedEvent(rdoNone_Acs.Checked, CEnumDefine.SendModeType.None)
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSipFax_Acs.Checked, CEnumDefine.SendModeType.SipFax)
    End Sub

    Private Sub rdoSmb_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSmb_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSmb_Acs.Checked, CEnumDefine.SendModeType.Smb)
    End Sub

    Private Sub rdoSpeedDial_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpeedDial_Acs.CheckedChanged
        ' The speed-dial button reports SendModeType.Abbr, the same mode that GUIToObject writes
        ' as "Abbr".
        DoCheckChangedEvent(rdoSpeedDial_Acs.Checked, CEnumDefine.SendModeType.Abbr)
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each *Enabled property passes straight through to its button's Enabled flag and keeps no
    ''' state of its own. Disabling a button does not uncheck it, so GUIToObject can still return
    ''' the mode of a disabled button.
    ''' </summary>
    Public Property NoneEnabled() As Boolean
        Get
            Return Me.rdoNone_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoNone_Acs.Enabled = Value
        End Set
    End Property

    Public Property GroupAbbrEnabled() As Boolean
        Get
            Return Me.rdoGroup_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoGroup_Acs.Enabled = Value
        End Set
    End Property

    Public Property SpeedDialEnabled() As Boolean
        Get
            Return Me.rdoSpeedDial_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoSpeedDial_Acs.Enabled = Value
        End Set
    End Property

    Public Property IfaxEnabled() As Boolean
        Get
            Return Me.rdoIfax_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoIfax_Acs.Enabled = Value
        End Set
    End Property

    Public Property SipFaxEnabled() As Boolean
        Get
            Return Me.rdoSipFax_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoSipFax_Acs.Enabled = Value
        End Set
    End Property

    Public Property IPAddressFaxEnabled() As Boolean
        Get
            Return Me.rdoIPAddressFax_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoIPAddressFax_Acs.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' This property acts on the button that InitControl hides. Setting it to True enables that
    ''' button but does not make it visible.
    ''' </summary>
    Public Property BoxFaxEnabled() As Boolean
        Get
            Return Me.rdoBoxFax_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoBoxFax_Acs.Enabled = Value
        End Set
    End Property

    Public Property BoxEnabled() As Boolean
        Get
            Return Me.rdoBox_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoBox_Acs.Enabled = Value
        End Set
    End Property

    Public Property SmbEnabled() As Boolean
        Get
            Return Me.rdoSmb_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoSmb_Acs.Enabled = Value
        End Set
    End Property

    Public Property FtpEnabled() As Boolean
        Get
            Return Me.rdoFtp_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoFtp_Acs.Enabled = Value
        End Set
    End Property

    Public Property FaxEnabled() As Boolean
        Get
            Return Me.rdoFax_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoFax_Acs.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Email is the button that ObjectToGUI checks, and setting Checked from code still works even
    ''' while EmailEnabled is False.
    ''' </summary>
    Public Property EmailEnabled() As Boolean
        Get
            Return Me.rdoEmail_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoEmail_Acs.Enabled = Value
        End Set
    End Property
#End Region

End Class
End Namespace
