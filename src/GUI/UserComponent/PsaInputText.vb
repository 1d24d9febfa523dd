Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.UserComponent
''' <summary>
''' A text box whose length limit comes from a definition item and whose keys are limited by the
''' kind of text it takes.
''' </summary>
Public Class PsaInputText
    Inherits System.Windows.Forms.TextBox

#Region "Enum"
    ''' <summary>The characters the box takes from the keyboard.</summary>
    Public Enum ControlType As Integer
        ''' <summary>Any text.</summary>
        InputText
        ''' <summary>Single-byte digits and letters.</summary>
        Number_Alphabet
        ''' <summary>Single-byte digits, letters and symbols (printable ASCII).</summary>
        Number_Alphabet_Symbol
        ''' <summary>Single-byte digits.</summary>
        Number
    End Enum
#End Region

#Region "Variable"
    Private myControlType As ControlType = ControlType.InputText
    Private mySupplementText As String = ""
#End Region

#Region "Property"
    ''' <summary>A note that goes with the box.</summary>
    Public Property SupplementText() As String
        Get
            Return mySupplementText
        End Get
        Set(ByVal value As String)
            mySupplementText = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Takes the length limit from the definition item (an item without a numeric MaxLength sets
    ''' none), the kind of text, and shows the caption label's text as the box's tooltip.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal enmControlType As ControlType, _
                           ByVal lblCaption As System.Windows.Forms.Label, ByVal lblNecessary As System.Windows.Forms.Label, _
                           ByVal objToolTip As System.Windows.Forms.ToolTip)
        myControlType = enmControlType
        If objDefineItem IsNot Nothing AndAlso IsNumeric(objDefineItem.MaxLength) Then
            Me.MaxLength = CInt(objDefineItem.MaxLength)
        End If
        If enmControlType <> ControlType.InputText Then
            Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        End If
        If objToolTip IsNot Nothing AndAlso lblCaption IsNot Nothing Then
            objToolTip.SetToolTip(Me, lblCaption.Text)
        End If
    End Sub

    ''' <summary>Drops a typed character the kind of text does not take.</summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso Not IsAllowed(e.KeyChar) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Private Function IsAllowed(ByVal chrKey As Char) As Boolean
        Select Case myControlType
            Case ControlType.Number
                Return chrKey >= "0"c AndAlso chrKey <= "9"c
            Case ControlType.Number_Alphabet
                Return (chrKey >= "0"c AndAlso chrKey <= "9"c) OrElse (chrKey >= "A"c AndAlso chrKey <= "Z"c) OrElse (chrKey >= "a"c AndAlso chrKey <= "z"c)
            Case ControlType.Number_Alphabet_Symbol
                Return chrKey >= " "c AndAlso chrKey <= "~"c
            Case Else
                Return True
        End Select
    End Function
#End Region

End Class
End Namespace
