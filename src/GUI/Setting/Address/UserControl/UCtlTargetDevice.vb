' A user control that lets the user choose a monochrome or colour target model with two radio
' buttons. ObjectToGUI selects a button from a model string, and GUIToObject writes the selection
' back as a string. When either button becomes checked, the control raises TargetModelChanged with
' the matching TargetModelType. ColorEnabled and MonoEnabled turn each button on or off
' separately.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace GUI.Setting.Address.UserControl
Public Class UCtlTargetDevice

    Public Delegate Sub TargetModelEventHandler(ByVal targetModelType As TargetModelType)

    Public Event TargetModelChanged As TargetModelEventHandler

    Public Sub New()
        InitializeComponent()
    End Sub

    '***********************************************'
    ' Private Function
    '***********************************************'

#Region "Private Function"

    ''' <summary>
    ''' CheckedChanged fires on both buttons when the selection moves: on the one being cleared and
    ''' on the one being checked. Only the checked call passes, so each switch raises
    ''' TargetModelChanged once.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objTargetModelType As TargetModelType)
        If blnChecked Then
            RaiseEvent TargetModelChanged(objTargetModelType)
        End If
    End Sub

#End Region

    '***********************************************'
    ' Public Function
    '***********************************************'

#Region "Public Function"

    ''' <summary>
    ''' Any string other than the two listed leaves the selection unchanged. Setting Checked raises
    ''' CheckedChanged, so loading a model that differs from the current one also raises
    ''' TargetModelChanged.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal strTargetModel As String)
        Select Case strTargetModel
            Case "Monochrome"
                Me.rdoMono_Acs.Checked = True
            Case "Color"
                Me.rdoColor_Acs.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Any state other than the mono button being checked, including neither button checked, yields
    ''' "Color".
    ''' </summary>
    Public Sub GUIToObject(ByRef strTargetModel As String)
        If (Me.rdoMono_Acs.Checked) Then
            strTargetModel = "Monochrome"
        Else
            strTargetModel = "Color"
        End If
    End Sub
    Public Sub InitControl(ByRef objToolTip As ToolTip)
        UserComponent.CRadioButton.InitControl(Me.rdoMono_Acs, objToolTip)
        UserComponent.CRadioButton.InitControl(Me.rdoColor_Acs, objToolTip)
    End Sub


#End Region

    '***********************************************'
    ' Private Event
    '***********************************************'

#Region "Private Event"

    Private Sub rdoColor_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoColor_Acs.CheckedChanged
        DoCheckChangedEvent(Me.rdoColor_Acs.Checked, TargetModelType.Color)
    End Sub

    Private Sub rdoMono_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMono_Acs.CheckedChanged
        DoCheckChangedEvent(Me.rdoMono_Acs.Checked, TargetModelType.Monochrome)
    End Sub

#End Region

    '***********************************************'
    ' Public Property
    '***********************************************'

#Region "Public Property"

    Public Property ColorEnabled() As Boolean
        Get
            Return Me.rdoColor_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoColor_Acs.Enabled = Value
        End Set
    End Property

    Public Property MonoEnabled() As Boolean
        Get
            Return Me.rdoMono_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.rdoMono_Acs.Enabled = Value
        End Set
    End Property

#End Region

End Class
End Namespace
