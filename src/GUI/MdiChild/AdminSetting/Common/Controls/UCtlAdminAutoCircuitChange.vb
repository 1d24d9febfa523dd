Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Controls
''' <summary>
''' The fax line's automatic switch between fax and telephone: the switch itself, whether the
''' outside telephone rings, and for how many seconds. Its value packs the three into one text,
''' separated by commas (CreateValueList), e.g. "True,False,30".
''' </summary>
Public Class UCtlAdminAutoCircuitChange

    ''' <summary>The user changed the value.</summary>
    Public Event ValueChanged As EventHandler

    ''' <summary>The separator of the three parts of the value.</summary>
    Public Const SEPARATOR As Char = ","c

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>The caption shown before the switch.</summary>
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
    ''' <summary>Sets the item up; blnEnabled lets the user change it.</summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal objToolTip As ToolTip, _
                           ByVal objParameterInfo As CParameterInfo, ByVal blnEnabled As Boolean)
        CCheckBox.InitControl(chkAutoCircuitChange, objToolTip)
        CCheckBox.InitControl(chkSound, objToolTip)
        txtCallTime.InitControl(Nothing, PsaInputText.ControlType.Number, lblCallTime, Nothing, objToolTip)
        chkAutoCircuitChange.Enabled = blnEnabled
        chkSound.Enabled = blnEnabled
        txtCallTime.Enabled = blnEnabled
    End Sub

    ''' <summary>The value of the three parts: the switch, the outside telephone's ringing and its seconds.</summary>
    Public Function CreateValueList(ByVal blnAutoCircuitChange As Boolean, ByVal blnSound As Boolean, ByVal strCallTime As String) As String
        Return blnAutoCircuitChange.ToString() & SEPARATOR & blnSound.ToString() & SEPARATOR & strCallTime
    End Function

    ''' <summary>Shows a value made by CreateValueList; ValueChanged is raised for it too.</summary>
    Public Sub SetValue(ByVal strValue As String)
        Dim strParts() As String = (strValue & SEPARATOR & SEPARATOR).Split(SEPARATOR)
        chkAutoCircuitChange.Checked = String.Equals(strParts(0), Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
        chkSound.Checked = String.Equals(strParts(1), Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
        txtCallTime.Text = strParts(2)
    End Sub

    ''' <summary>The value as CreateValueList makes it.</summary>
    Public Function GetValue() As String
        Return CreateValueList(chkAutoCircuitChange.Checked, chkSound.Checked, txtCallTime.Text)
    End Function

    ''' <summary>The value as shown: the parts that are on and the seconds.</summary>
    Public Function GetText() As String
        Dim strText As String = ""
        If chkAutoCircuitChange.Checked Then strText = chkAutoCircuitChange.Text & " "
        If chkSound.Checked Then strText &= chkSound.Text & " "
        Return strText & txtCallTime.Text & lblCallTime.Text
    End Function
#End Region

#Region "イベント"
    Private Sub item_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles chkAutoCircuitChange.CheckedChanged, chkSound.CheckedChanged, txtCallTime.TextChanged
        RaiseEvent ValueChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
