Namespace GUI.UserComponent
''' <summary>A number spinner that also gives its value as the text it shows.</summary>
Public Class PsaNumeric
    Inherits System.Windows.Forms.NumericUpDown

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>A spinner the container disposes of with its other components.</summary>
    Public Sub New(ByVal objContainer As System.ComponentModel.IContainer)
        MyBase.New()
        objContainer.Add(Me)
    End Sub

    ''' <summary>The value with the spinner's decimal places, e.g. "12.5".</summary>
    Public ReadOnly Property ValueText() As String
        Get
            Return Me.Value.ToString("F" & Me.DecimalPlaces.ToString())
        End Get
    End Property

End Class
End Namespace
