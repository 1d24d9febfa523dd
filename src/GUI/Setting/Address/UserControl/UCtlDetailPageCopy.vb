Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of page copy (a spread read as two pages): on or off and the binding side
''' ("LeftBind", "RightBind"). It works on the book copy values; the kind is kept as given.
''' </summary>
Public Class UCtlDetailPageCopy

    ''' <summary>Raised when the box or the side changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    ''' <summary>The values given to SetData; the kind is kept, the side while none is chosen.</summary>
    Private myBookCopyType As String = ""
    Private myBind As String = ""
#End Region

#Region "Property"
    Public Property CheckBoxText() As String
        Get
            Return chkEnabled_Acs.Text
        End Get
        Set(ByVal value As String)
            chkEnabled_Acs.Text = value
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
    ''' <summary>The parameter info gives the sides' names.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        rdoLeftBind_Acs.Text = myParameterInfo.GetPageCopyBindName("LeftBind")
        rdoRightBind_Acs.Text = myParameterInfo.GetPageCopyBindName("RightBind")
        GUI.UserComponent.CCheckBox.InitControl(chkEnabled_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoLeftBind_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoRightBind_Acs, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnEnable As Boolean, ByVal strBookCopyType As String, ByVal strBind As String)
        myBookCopyType = strBookCopyType
        myBind = strBind
        rdoLeftBind_Acs.Checked = (strBind = "LeftBind")
        rdoRightBind_Acs.Checked = (strBind = "RightBind")
        chkEnabled_Acs.Checked = blnEnable
        pnlBind.Enabled = blnEnable
    End Sub

    Public Sub GetData(ByRef blnEnable As Boolean, ByRef strBookCopyType As String, ByRef strBind As String)
        blnEnable = chkEnabled_Acs.Checked
        strBookCopyType = myBookCopyType
        strBind = GetBind()
    End Sub

    ''' <summary>The comparison text of the three values, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnEnable As Boolean, ByVal strBookCopyType As String, ByVal strBind As String) As String
        Return CStr(blnEnable) & "," & strBookCopyType & "," & strBind
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkEnabled_Acs.Checked, myBookCopyType, GetBind())
    End Function

    ''' <summary>strNoSetting when page copy is off, otherwise the side's name.</summary>
    Public Function GetText(ByVal strNoSetting As String) As String
        If Not chkEnabled_Acs.Checked Then
            Return strNoSetting
        End If
        Return myParameterInfo.GetPageCopyBindName(GetBind())
    End Function

    Private Function GetBind() As String
        If rdoLeftBind_Acs.Checked Then
            Return "LeftBind"
        ElseIf rdoRightBind_Acs.Checked Then
            Return "RightBind"
        End If
        Return myBind
    End Function
#End Region

#Region "Event"
    Private Sub chkEnabled_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled_Acs.CheckedChanged
        pnlBind.Enabled = chkEnabled_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoBind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLeftBind_Acs.CheckedChanged, rdoRightBind_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
#End Region

End Class
End Namespace
