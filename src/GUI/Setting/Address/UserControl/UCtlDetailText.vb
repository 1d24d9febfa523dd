Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of one text setting (the file name of the job).
''' </summary>
Public Class UCtlDetailText

    ''' <summary>Raised when the text changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Property"
    Public Property TitleText() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    Public Property HelpText() As String
        Get
            Return lblHelp.Text
        End Get
        Set(ByVal value As String)
            lblHelp.Text = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>The definition item gives the text's length.</summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal objToolTip As ToolTip)
        ' lblTitle is handed to the input box with the definition item; the label for the required
        ' mark is Nothing here.
        txtData.InitControl(objDefineItem, GUI.UserComponent.PsaInputText.ControlType.InputText, lblTitle, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal strText As String)
        ' Whenever txtData raises TextChanged, the handler below raises DataChanged, so loading a
        ' text can also notify listeners.
        txtData.Text = strText
    End Sub

    Public Sub GetData(ByRef strText As String)
        strText = txtData.Text
    End Sub

    ''' <summary>
    ''' The comparison value and the display text are both the raw text, with no change.
    ''' </summary>
    Public Function GetValue() As String
        Return txtData.Text
    End Function

    Public Function GetText() As String
        Return txtData.Text
    End Function
#End Region

#Region "Event"
    ''' <summary>
    ''' Every change to the text, down to each keystroke, raises DataChanged with this control as
    ''' the sender.
    ''' </summary>
    Private Sub txtData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.TextChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
