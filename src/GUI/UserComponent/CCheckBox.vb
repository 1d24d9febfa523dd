Namespace GUI.UserComponent
''' <summary>Common set-up of the plug-in's check boxes.</summary>
Public Class CCheckBox

    ''' <summary>
    ''' Takes the box's text from the string table (keyed by its Tag, when the table holds it) and
    ''' shows the text as its tooltip, so a cut-off caption can still be read.
    ''' </summary>
    Public Shared Sub InitControl(ByVal chkTarget As System.Windows.Forms.CheckBox, ByVal objToolTip As System.Windows.Forms.ToolTip)
        Library.CFormUtility.SetControlStyle(chkTarget, Nothing)
        If objToolTip IsNot Nothing Then
            objToolTip.SetToolTip(chkTarget, chkTarget.Text)
        End If
    End Sub

End Class
End Namespace
