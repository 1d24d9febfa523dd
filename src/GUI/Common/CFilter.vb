Namespace GUI.Common
''' <summary>
''' The send-mode filter of an address list: one checked item per send mode in a checked list
''' box. An entry is shown while its send mode's item is checked.
''' </summary>
Public Class CFilter

#Region "Variable"
    Private myCheckedListBox As CheckedListBox
    Private myParameterInfo As CParameterInfo
    ''' <summary>The send modes in list order; "" stands for an unregistered slot.</summary>
    Private mySendModeList() As String
    Private myChecked() As Boolean
#End Region

    Public Sub New(ByVal _CheckedListBox As CheckedListBox, ByVal _ParameterInfo As CParameterInfo)
        myCheckedListBox = _CheckedListBox
        myParameterInfo = _ParameterInfo
    End Sub

    ''' <summary>
    ''' Lists the send modes, all checked. "None" and "" are shown with the labels the list type
    ''' gives a registered entry without a send mode and an unregistered slot.
    ''' </summary>
    Public Sub Initialize(ByVal strSendModeList() As String, ByVal enmAbbrType As CParameterInfo.AbbrType)
        mySendModeList = strSendModeList
        ReDim myChecked(UBound(strSendModeList))

        myCheckedListBox.Items.Clear()
        For intIndex As Integer = 0 To UBound(strSendModeList)
            Dim strSendMode As String = strSendModeList(intIndex)
            If strSendMode = "" Then
                myCheckedListBox.Items.Add(myParameterInfo.GetSendModeName("None", enmAbbrType, False), True)
            Else
                myCheckedListBox.Items.Add(myParameterInfo.GetSendModeName(strSendMode, enmAbbrType, True), True)
            End If
            myChecked(intIndex) = True
        Next
    End Sub

    ''' <summary>True while the send mode's item is checked. A send mode the list lacks is always shown.</summary>
    Public Function IsCheckSendMode(ByVal strSendMode As String) As Boolean
        Dim intIndex As Integer = Array.IndexOf(mySendModeList, strSendMode)
        If intIndex < 0 Then
            Return True
        End If
        Return myChecked(intIndex)
    End Function

    ''' <summary>Takes an item's new check state; ItemCheck is raised before the box changes it.</summary>
    Public Sub SetFilterItem(ByVal e As ItemCheckEventArgs)
        myChecked(e.Index) = (e.NewValue = CheckState.Checked)
    End Sub

End Class
End Namespace
