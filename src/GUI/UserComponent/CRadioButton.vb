Namespace GUI.UserComponent
''' <summary>Common set-up of the plug-in's option buttons.</summary>
Public Class CRadioButton

    ''' <summary>
    ''' Takes the button's text from the string table (keyed by its Tag, when the table holds it)
    ''' and shows the text as its tooltip, so a cut-off caption can still be read.
    ''' </summary>
    Public Shared Sub InitControl(ByVal rdoTarget As System.Windows.Forms.RadioButton, ByVal objToolTip As System.Windows.Forms.ToolTip)
        Library.CFormUtility.SetControlStyle(rdoTarget, Nothing)
        If objToolTip IsNot Nothing Then
            objToolTip.SetToolTip(rdoTarget, rdoTarget.Text)
        End If
    End Sub

End Class
End Namespace
