Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.UserComponent
''' <summary>Common set-up of the plug-in's choice lists.</summary>
Public Class CComboBox

    ''' <summary>
    ''' Takes a length limit from the definition item when it has a numeric MaxLength, and shows
    ''' the caption label's text as the box's tooltip.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal cmbTarget As System.Windows.Forms.ComboBox, _
                                  ByVal lblCaption As System.Windows.Forms.Label, ByVal objToolTip As System.Windows.Forms.ToolTip)
        If objDefineItem IsNot Nothing AndAlso IsNumeric(objDefineItem.MaxLength) Then
            cmbTarget.MaxLength = CInt(objDefineItem.MaxLength)
        End If
        If objToolTip IsNot Nothing AndAlso lblCaption IsNot Nothing Then
            objToolTip.SetToolTip(cmbTarget, lblCaption.Text)
        End If
    End Sub

End Class
End Namespace
