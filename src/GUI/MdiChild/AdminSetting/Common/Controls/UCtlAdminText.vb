Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Controls
''' <summary>
''' One text item of an administrator setting screen: its caption and a text box limited by the
''' item's definition and kind of text.
''' </summary>
Public Class UCtlAdminText

    ''' <summary>The user changed the value.</summary>
    Public Event ValueChanged As EventHandler

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>The caption shown before the box.</summary>
    Public Property Caption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property
#End Region

#Region "Public method"
    ''' <summary>
    ''' Sets the box up: the length limit from the definition item, the kind of text, the
    ''' caption as tooltip; blnPassword hides the characters, blnEnabled lets the user edit it.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal enmControlType As PsaInputText.ControlType, _
                           ByVal objToolTip As ToolTip, ByVal objParameterInfo As CParameterInfo, _
                           ByVal blnPassword As Boolean, ByVal blnEnabled As Boolean)
        txtValue.InitControl(objDefineItem, enmControlType, lblCaption, Nothing, objToolTip)
        txtValue.UseSystemPasswordChar = blnPassword
        txtValue.Enabled = blnEnabled
    End Sub

    ''' <summary>Shows a value; ValueChanged is raised for it too.</summary>
    Public Sub SetValue(ByVal strValue As String)
        txtValue.Text = strValue
    End Sub

    ''' <summary>The value as the data keeps it.</summary>
    Public Function GetValue() As String
        Return txtValue.Text
    End Function

    ''' <summary>The value as shown.</summary>
    Public Function GetText() As String
        Return txtValue.Text
    End Function
#End Region

#Region "イベント"
    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtValue.TextChanged
        RaiseEvent ValueChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
