Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.Group
Partial Class FSingleEdit

#Region " #Private - Edit - "

    Private Sub InitControl()
        txtName.InitControl(Validater.DefAddress_GroupAbbr.Name, PsaInputText.ControlType.InputText, lblName_Acs, lblNecessary, ToolTip1)
    End Sub

    ''' <summary>
    ''' Shows the group and lists the speed dials it may hold, its members marked as selected.
    ''' </summary>
    Private Sub ObjectToGUI()
        Dim strDispAbbrNo As String

        With myEditGroupAbbr
            txtGroupAbbrNo.Text = .DispGroupAbbrNo
            txtName.Text = .Name
            lblSendTypeDetail.Text = myParameterInfo.GetSendGroupName(.SendGroup)
            lblDevTypeDetail.Text = myParameterInfo.GetTargetModelNameGroup(.Model)
        End With

        DispAbbrList()

        ' A member's slot sits at its number - 1; a member the list does not show stays unmarked.
        For Each strAbbrNo As String In myEditGroupAbbr.AbbrNoList
            strDispAbbrNo = myAbbrCollection(CInt(strAbbrNo) - 1).DispAbbrNo
            If myAbbrList.ContainsKey(strDispAbbrNo) Then
                lstAbbr.Items(CInt(myAbbrList(strDispAbbrNo))).SubItems(SUBITEM_EDIT_MODE).Text = SELECTED_TEXT_SELECT
            End If
        Next

        DispEntryCount()
        SetButtonEnabled()
    End Sub

    ''' <summary>
    ''' Takes the name and the marked rows, validates the group and, when a device group's line
    ''' changed, asks about the program keys using it. Any failure keeps the dialog open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strErrorResource As String = ""

        GUIToObject(myEditGroupAbbr)

        If Not Utility.CGroupAbbr.Validator(myEditGroupAbbr, strErrorResource) Then
            SetFocusErrorControl(strErrorResource)
            Exit Sub
        End If

        If myOriginalGroupAbbr.IsExist() AndAlso Utility.CGroupAbbr.LinkCancelToProgram(myOriginalGroupAbbr, myEditGroupAbbr, _
                myDeviceInfo.DeviceData.Address.ProgramKeyCollection, myParameterInfo) = DialogResult.No Then
            Exit Sub
        End If

        DialogResult = DialogResult.OK
    End Sub

#End Region

End Class
End Namespace
