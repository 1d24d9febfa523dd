Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Address panel of the box send mode (BoxMode). A box chosen from the device's user boxes gives
''' its number and name; a box name typed in gives the name alone (an empty BoxID).
''' </summary>
Public Class UCtlSelectBox

#Region "Declare"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myDataType As FSelectList.DataType
    ''' <summary>The box chosen from the list ("" when none).</summary>
    Private mySelectBoxID As String = ""
    Private mySelectBoxName As String = ""
#End Region

#Region "Method"
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CBoxMode, ByRef objToolTip As ToolTip, ByVal enmDataType As FSelectList.DataType, ByVal objSecurity As DataObjectV23.Device.AdminSetting.Permanent.CSecurity)
        txtBox.InitControl(objDefine.Name, PsaInputText.ControlType.InputText, Nothing, Nothing, objToolTip)
        CRadioButton.InitControl(rdoSelectList_Acs, objToolTip)
        CRadioButton.InitControl(rdoDirectInput_Acs, objToolTip)
        myDataType = enmDataType
    End Sub

    ''' <summary>
    ''' An entry with a box name but no box number was typed in; any other starts on the list.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objBoxMode As DataObjectV23.Device.Address.Parameter.CBoxMode, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As DataObjectV23.CDevice)
        myParameterInfo = objParameterInfo
        myDeviceInfo = objDeviceInfo

        With objBoxMode
            mySelectBoxID = .BoxID
            mySelectBoxName = .Name
            If .BoxID = "" AndAlso .Name <> "" Then
                rdoDirectInput_Acs.Checked = True
                txtBox.Text = .Name
            Else
                rdoSelectList_Acs.Checked = True
                txtBox.Text = ""
            End If
        End With

        DispSelectBox()
        SetControlEnabled()
    End Sub

    Public Sub GUIToObject(ByRef objBoxMode As DataObjectV23.Device.Address.Parameter.CBoxMode)
        With objBoxMode
            If rdoSelectList_Acs.Checked Then
                .BoxID = mySelectBoxID
                .Name = mySelectBoxName
            Else
                .BoxID = ""
                .Name = txtBox.Text
            End If
        End With
    End Sub

    Private Sub DispSelectBox()
        If mySelectBoxID = "" Then
            txtSelectBox.Text = ""
        Else
            txtSelectBox.Text = mySelectBoxID & ":" & mySelectBoxName
        End If
    End Sub

    Private Sub SetControlEnabled()
        btnBrowse_AcsD.Enabled = rdoSelectList_Acs.Checked
        txtSelectBox.Enabled = rdoSelectList_Acs.Checked
        txtBox.Enabled = rdoDirectInput_Acs.Checked
    End Sub

    ''' <summary>
    ''' The device's user boxes, laid out as FSelectList takes them: a selection column, then the
    ''' box number (the ID returned), name, attribute and owner.
    ''' </summary>
    Private Function CreateBoxList() As ListView
        Dim lstBox As New ListView
        Dim objItem As ListViewItem

        With lstBox.Columns
            .Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Add(Library.CResource.GetResource("ListColumn_BoxID", "", ""), 80, HorizontalAlignment.Left)
            .Add(Library.CResource.GetResource("ListColumn_BoxName", "", ""), 200, HorizontalAlignment.Left)
            .Add(Library.CResource.GetResource("ListColumn_BoxAttribute", "", ""), 80, HorizontalAlignment.Left)
            .Add(Library.CResource.GetResource("ListColumn_BoxOwner", "", ""), -2, HorizontalAlignment.Left)
        End With

        For Each objBox As DataObjectV23.Device.Box.CBoxInfo In myDeviceInfo.DeviceData.DeviceBox.UserBoxList
            objItem = lstBox.Items.Add("")
            With objItem
                .SubItems.Add(objBox.BoxID)
                .SubItems.Add(objBox.ComInf.BoxName)
                .SubItems.Add(objBox.ComInf.BoxAttribute.Attribute)
                .SubItems.Add(objBox.CreateInf.UserName)
                .Tag = objBox.BoxID
            End With
        Next

        Return lstBox
    End Function
#End Region

#Region "Event"
    Private Sub rdoSelectList_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSelectList_Acs.CheckedChanged, rdoDirectInput_Acs.CheckedChanged
        SetControlEnabled()
    End Sub

    ''' <summary>
    ''' Opens the box list; OK takes the chosen box's number and name, Cancel keeps the last choice.
    ''' </summary>
    Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
        Using frm As New FSelectList(Me.ParentForm, myParameterInfo, myDeviceInfo, CreateBoxList(), "TreeItem_BoxInfo", myDataType)
            frm.SelectedID = mySelectBoxID
            If frm.ShowDialog() = DialogResult.OK Then
                mySelectBoxID = frm.SelectedID
                mySelectBoxName = ""
                For Each objBox As DataObjectV23.Device.Box.CBoxInfo In myDeviceInfo.DeviceData.DeviceBox.UserBoxList
                    If objBox.BoxID = mySelectBoxID Then
                        mySelectBoxName = objBox.ComInf.BoxName
                        Exit For
                    End If
                Next
                DispSelectBox()
            End If
        End Using
    End Sub
#End Region

End Class
End Namespace
