Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of book copy: on or off, the kind (BookCopyType "Book", "Divide",
''' "FrontCover", "FrontRearCover"), the binding side ("LeftBind", "RightBind") and the width
''' erased in the middle of the spread (OriginalErase.Center, millimetres).
''' </summary>
Public Class UCtlDetailBookCopy

    ''' <summary>Raised when any part changes.</summary>
    Public Event DataChanged(ByVal sender As Object)

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    ''' <summary>The values given to SetData; they stay where nothing is chosen.</summary>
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
    ''' <summary>
    ''' The parameter info gives the kinds' and sides' names; the definition item the length of
    ''' the centre width.
    ''' </summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo, ByVal objCenter As CDefineItem, ByVal objToolTip As ToolTip)
        myParameterInfo = objParameterInfo
        cmbType.Items.Clear()
        For Each strType As String In New String() {"Book", "Divide", "FrontCover", "FrontRearCover"}
            cmbType.Items.Add(New CComboBoxListItem(strType, myParameterInfo.GetBookCopyTypeName(strType)))
        Next
        rdoLeftBind_Acs.Text = myParameterInfo.GetBookCopyBindName("LeftBind")
        rdoRightBind_Acs.Text = myParameterInfo.GetBookCopyBindName("RightBind")
        GUI.UserComponent.CCheckBox.InitControl(chkEnabled_Acs, objToolTip)
        GUI.UserComponent.CComboBox.InitControl(Nothing, cmbType, Nothing, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoLeftBind_Acs, objToolTip)
        GUI.UserComponent.CRadioButton.InitControl(rdoRightBind_Acs, objToolTip)
        ctlCenter.InitControl(objCenter, GUI.UserComponent.PsaInputText.ControlType.Number, lblCenter_Acs, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal blnEnable As Boolean, ByVal strBookCopyType As String, ByVal strBind As String, ByVal strCenter As String)
        myBookCopyType = strBookCopyType
        myBind = strBind
        cmbType.SelectedIndex = UCtlDetailCombo.IndexOfValue(cmbType, strBookCopyType)
        rdoLeftBind_Acs.Checked = (strBind = "LeftBind")
        rdoRightBind_Acs.Checked = (strBind = "RightBind")
        ctlCenter.Text = strCenter
        chkEnabled_Acs.Checked = blnEnable
        pnlSetting.Enabled = blnEnable
    End Sub

    Public Sub GetData(ByRef blnEnable As Boolean, ByRef strBookCopyType As String, ByRef strBind As String, ByRef strCenter As String)
        blnEnable = chkEnabled_Acs.Checked
        strBookCopyType = GetBookCopyType()
        strBind = GetBind()
        strCenter = ctlCenter.Text
    End Sub

    ''' <summary>The comparison text of the four values, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnEnable As Boolean, ByVal strBookCopyType As String, ByVal strBind As String, ByVal strCenter As String) As String
        Return CStr(blnEnable) & "," & strBookCopyType & "," & strBind & "," & strCenter
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkEnabled_Acs.Checked, GetBookCopyType(), GetBind(), ctlCenter.Text)
    End Function

    ''' <summary>
    ''' strNoSetting when book copy is off; otherwise the kind (strNoKind when none is chosen),
    ''' the side and the centre width.
    ''' </summary>
    Public Function GetText(ByVal strNoSetting As String, ByVal strNoKind As String) As String
        If Not chkEnabled_Acs.Checked Then
            Return strNoSetting
        End If
        Dim strText As String = myParameterInfo.GetBookCopyTypeName(GetBookCopyType())
        If strText = "" Then
            strText = strNoKind
        End If
        Return strText & " / " & myParameterInfo.GetBookCopyBindName(GetBind()) & " / " & ctlCenter.Text & lblUnit.Text
    End Function

    Private Function GetBookCopyType() As String
        If cmbType.SelectedItem Is Nothing Then
            Return myBookCopyType
        End If
        Return CType(cmbType.SelectedItem, CComboBoxListItem).ValueMember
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
        pnlSetting.Enabled = chkEnabled_Acs.Checked
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        RaiseEvent DataChanged(Me)
    End Sub

    ''' <summary>Only the button that becomes checked raises DataChanged.</summary>
    Private Sub rdoBind_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLeftBind_Acs.CheckedChanged, rdoRightBind_Acs.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            RaiseEvent DataChanged(Me)
        End If
    End Sub

    Private Sub ctlCenter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlCenter.TextChanged
        RaiseEvent DataChanged(Me)
    End Sub
#End Region

End Class
End Namespace
