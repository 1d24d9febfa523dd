Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.MdiChild.AdminSetting.Common.Controls
''' <summary>
''' One on/off item of an administrator setting screen: its caption and an On and an Off
''' button. The data keeps the value as "True" (on) or "False" (off).
''' </summary>
Public Class UCtlAdminOnOff

    ''' <summary>The user changed the value.</summary>
    Public Event ValueChanged As EventHandler

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>The caption shown before the buttons.</summary>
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
    ''' <summary>Sets the buttons up with their texts; blnEnabled lets the user switch.</summary>
    Public Sub InitControl(ByVal strOnText As String, ByVal strOffText As String, _
                           ByVal objToolTip As ToolTip, ByVal objParameterInfo As CParameterInfo, _
                           ByVal blnEnabled As Boolean)
        rdoOn.Text = strOnText
        rdoOff.Text = strOffText
        CRadioButton.InitControl(rdoOn, objToolTip)
        CRadioButton.InitControl(rdoOff, objToolTip)
        rdoOn.Enabled = blnEnabled
        rdoOff.Enabled = blnEnabled
    End Sub

    ''' <summary>Shows a value ("True" is on); ValueChanged is raised when it changes.</summary>
    Public Sub SetValue(ByVal strValue As String)
        Dim blnOn As Boolean = String.Equals(strValue, Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
        rdoOn.Checked = blnOn
        rdoOff.Checked = Not blnOn
    End Sub

    ''' <summary>"True" when on, "False" when off.</summary>
    Public Function GetValue() As String
        Return rdoOn.Checked.ToString()
    End Function

    ''' <summary>The text of the button that is on.</summary>
    Public Function GetText() As String
        If rdoOn.Checked Then
            Return rdoOn.Text
        End If
        Return rdoOff.Text
    End Function
#End Region

#Region "イベント"
    Private Sub rdoOn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoOn.CheckedChanged
        RaiseEvent ValueChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
