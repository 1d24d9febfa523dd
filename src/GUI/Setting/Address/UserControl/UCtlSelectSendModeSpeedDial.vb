' Lets the user pick how a speed-dial entry is sent, using a group of radio buttons, and reports
' each new choice to the host. ObjectToGUI checks the button that matches a stored mode string.
' GUIToObject reads the checked button back into a string. Every CheckedChanged handler passes
' through DoCheckChangedEvent, which raises SendModeChanged with the matching SendModeType.
' InitControl gives each button the shared tooltip setup before use. The *Enabled properties let
' the host switch individual modes on or off.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendModeSpeedDial
#Region "Declaration"

    ''' <summary>
    ''' Listeners receive only the newly selected mode; nothing is reported for a button that has
    ''' just lost its check.
    ''' </summary>
    Public Delegate Sub SendModeEventHandler(ByVal sendModeType As CEnumDefine.SendModeType)
    Public Event SendModeChanged As SendModeEventHandler
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' CheckedChanged also fires on the button that is being unchecked. Filtering on blnChecked
    ''' drops that call, so SendModeChanged carries only the mode that is now selected.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendModeType As CEnumDefine.SendModeType)
        If blnChecked = True Then
            RaiseEvent SendModeChanged(objSendModeType)
        End If
    End Sub

    ''' <summary>
    ''' Send Mode To GUI.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal strSendMode As String)
        ' A string that matches no case leaves the current selection as it was. Checking a button
        ' here runs its CheckedChanged handler, so loading a value can also raise SendModeChanged.
        Select Case strSendMode
            Case "Email"
                rdoEmail_Acs.Checked = True
            Case "Ftp"
                rdoFtp_Acs.Checked = True
            Case "Smb"
                rdoSmb_Acs.Checked = True
            Case "Fax"
                rdoFax_Acs.Checked = True
            Case "Box"
                rdoBox_Acs.Checked = True
            Case "Ifax"
                rdoIfax_Acs.Checked = True
            Case "SipFax"
                rdoSipFax_Acs.Checked = True
            Case "IPAddressFax"
                rdoIPAddressFax_Acs.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' GUI To Send Mode
    ''' </summary>
    Public Sub GUIToObject(ByRef strSendMode As String)
        ' Buttons are tested in a fixed order and the first checked one wins. If none is checked,
        ' strSendMode keeps whatever the caller passed in. The strings written here are the same
        ' ones ObjectToGUI accepts, so a value round-trips between the two methods. rdoBoxFax_Acs
        ' has no string in either method.
        If rdoEmail_Acs.Checked.Equals(True) Then
            strSendMode = "Email"
        ElseIf rdoFtp_Acs.Checked.Equals(True) Then
            strSendMode = "Ftp"
        ElseIf rdoSmb_Acs.Checked.Equals(True) Then
            strSendMode = "Smb"
        ElseIf rdoFax_Acs.Checked.Equals(True) Then
            strSendMode = "Fax"
        ElseIf rdoBox_Acs.Checked.Equals(True) Then
            strSendMode = "Box"
        ElseIf rdoIfax_Acs.Checked.Equals(True) Then
            strSendMode = "Ifax"
        ElseIf rdoSipFax_Acs.Checked.Equals(True) Then
            strSendMode = "SipFax"
        ElseIf rdoIPAddressFax_Acs.Checked.Equals(True) Then
            strSendMode = "IPAddressFax"
        End If
    End Sub

    ''' <summary>
    ''' initialize child controls
    ''' </summary>
    ''' <param name="objToolTip">tooltip</param>
    Public Sub InitControl(ByRef objToolTip As ToolTip)
        ' Every button gets the same tooltip setup, including the box-fax button that is hidden
        ' below.
        UserComponent.CRadioButton.InitControl(rdoEmail_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoFax_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoFtp_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoSmb_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoIPAddressFax_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoSipFax_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoIfax_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoBox_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(rdoBoxFax_Acs, objToolTip)

        ' Hidden right after its initialization, so only the other eight buttons are offered.
        ' BoxFaxEnabled still changes its Enabled state while it stays out of view.
        rdoBoxFax_Acs.Visible = False
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Each handler passes its own button's Checked state and a fixed SendModeType to
    ''' DoCheckChangedEvent. For example, checking rdoBox_Acs raises SendModeChanged(Box).
    ''' </summary>
    Private Sub rdoBox_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBox_Acs.CheckedChanged
        DoCheckChangedEvent(rdoBox_Acs.Checked, SendModeType.Box)
    End Sub
#End Region

    Private Sub rdoBoxFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBoxFax_Acs.CheckedChanged
    End Sub

    Private Sub rdoEmail_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEmail_Acs.CheckedChanged
        DoCheckChangedEvent(rdoEmail_Acs.Checked, SendModeType.Email)
    End Sub

    Private Sub rdoFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFax_Acs.Checked, SendModeType.Fax)
    End Sub

    Private Sub rdoFtp_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFtp_Acs.CheckedChanged
        DoCheckChangedEvent(rdoFtp_Acs.Checked, SendModeType.Ftp)
    End Sub

    Private Sub rdoIfax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIfax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIfax_Acs.Checked, SendModeType.Ifax)
    End Sub

    Private Sub rdoIPAddressFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIPAddressFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoIPAddressFax_Acs.Checked, SendModeType.IPAddressFax)
    End Sub

    Private Sub rdoSipFax_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSipFax_Acs.Checked, SendModeType.SipFax)
    End Sub

    Private Sub rdoSmb_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSmb_Acs.CheckedChanged
        DoCheckChangedEvent(rdoSmb_Acs.Checked, SendModeType.Smb)
    End Sub

    ''' <summary>
    ''' Each of these properties forwards directly to one button's Enabled flag and keeps no other
    ''' state. Nothing here unchecks a button that is being disabled, so GUIToObject can still
    ''' return a mode whose button is greyed out.
    ''' </summary>
    Public Property IfaxEnabled() As Boolean
        Get
            Return rdoIfax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoIfax_Acs.Enabled = value
        End Set
    End Property

    Public Property SipFaxEnabled() As Boolean
        Get
            Return rdoSipFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoSipFax_Acs.Enabled = value
        End Set
    End Property

    Public Property IPAddressFaxEnabled() As Boolean
        Get
            Return rdoIPAddressFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoIPAddressFax_Acs.Enabled = value
        End Set
    End Property

    Public Property BoxFaxEnabled() As Boolean
        Get
            Return rdoBoxFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoBoxFax_Acs.Enabled = value
        End Set
    End Property

    Public Property BoxEnabled() As Boolean
        Get
            Return rdoBox_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoBox_Acs.Enabled = value
        End Set
    End Property

    Public Property SmbEnabled() As Boolean
        Get
            Return rdoSmb_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoSmb_Acs.Enabled = value
        End Set
    End Property

    Public Property FtpEnabled() As Boolean
        Get
            Return rdoFtp_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoFtp_Acs.Enabled = value
        End Set
    End Property

    Public Property FaxEnabled() As Boolean
        Get
            Return rdoFax_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoFax_Acs.Enabled = value
        End Set
    End Property

    Public Property EmailEnabled() As Boolean
        Get
            Return rdoEmail_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoEmail_Acs.Enabled = value
        End Set
    End Property

End Class
End Namespace
