Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainView

Namespace Utility
    Public Class CGroupAbbr

#Region "Constants"
        ''' <summary>
        ''' These subitem indexes follow the column order built in CreateListColumns: status,
        ''' number, group name, address. Keep the two in step.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3
#End Region

        ''' <summary>
        ''' On failure this returns False and sets strErrorResource to a resource key taken from the
        ''' validator's last error status. On success the key is "".
        ''' </summary>
        Public Shared Function Validator(ByVal objGroupAbbr As Address.CGroupAbbr, _
                                         ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Define.Validater.Execute(objGroupAbbr) = False Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Only entries flagged CreateData, NoEditData, UpdateData or OnError count as entries. Every other flag,
        ''' such as NonData or DeleteData, counts as empty. Example: 10 groups, 4 with those
        ''' flags, gives intEntryCount 4 and intEmptyCount 6.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, _
                         CEnumDefine.EEditFlag.NoEditData, CEnumDefine.EEditFlag.UpdateData, _
                         CEnumDefine.EEditFlag.OnError
                        intEntryCount += 1
                End Select
            Next

            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount

        End Sub

        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError()
        End Function

        ''' <summary>
        ''' Remove group link Abbr data.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">Address.CGroupAbbrCollection object contains group Abbr collection.</param>
        ''' <param name="objProgramKeyCollection">Address.CProgramKeyCollection object contains program key collection.</param>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, ByVal strAbbrNo As String, ByVal objProgramKeyCollection As Address.CProgramKeyCollection)
            Dim blnIsRemove As Boolean
            Dim intLoop As Integer
            Dim enumEditFlag As CEnumDefine.EEditFlag
            ' A non-numeric strAbbrNo does nothing. Each list entry goes through CInt, so a
            ' non-numeric entry in an AbbrNoList throws.
            If IsNumeric(strAbbrNo) = True Then
                For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection
                    blnIsRemove = False
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The loop runs backwards so a removal does not shift indexes still to be
                        ' visited. Every index is checked, so duplicate numbers are all removed.
                        For intLoop = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            If CInt(objGroupAbbr.AbbrNoList(intLoop)) = CInt(strAbbrNo) Then
                                objGroupAbbr.AbbrNoList.Remove(objGroupAbbr.AbbrNoList(intLoop))
                                blnIsRemove = True
                            End If
                        Next
                    End If
                    ' A group that still has numbers left is marked CreateData. A group left with no
                    ' numbers is reset to defaults, and its number is cleared from the program
                    ' keys.
                    If blnIsRemove Then
                        With objGroupAbbr
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = CEnumDefine.EEditFlag.CreateData
                            Else
                                ' The flag is read before SetDefault so the choice below uses the
                                ' state the group had before the reset. A NoEditData group becomes
                                ' DeleteData; any other becomes NonData.
                                enumEditFlag = .EditFlag
                                .SetDefault(False)
                                Select Case enumEditFlag
                                    Case CEnumDefine.EEditFlag.NoEditData
                                        .EditFlag = CEnumDefine.EEditFlag.DeleteData
                                    Case Else
                                        .EditFlag = CEnumDefine.EEditFlag.NonData
                                End Select
                                ' Clear GroupAbbr data in program key
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Check is found group linked Abbr data.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">Address.CGroupAbbrCollection object contains group Abbr collection.</param>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            Dim blnIsFoundLinkAbbr As Boolean = False
            Try
                ' Exit Try stops at the first match. Any exception, such as CInt on a non-numeric
                ' entry, is swallowed, and False is returned because the flag is only set just
                ' before leaving.
                If IsNumeric(strAbbrNo) = True Then
                    For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection
                        Dim intLoop As Integer
                        If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                            For intLoop = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                If CInt(objGroupAbbr.AbbrNoList(intLoop)) = CInt(strAbbrNo) Then
                                    blnIsFoundLinkAbbr = True
                                    Exit Try
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
            Finally
            End Try
            Return blnIsFoundLinkAbbr
        End Function

#Region "Create listview columns"
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objResult As New CListColumnCollection

            With objResult
                ' The width -2 makes the address column fill the remaining width.
                .Add(New CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objResult
        End Function


        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()

                For Each objListColumn As CListColumn In objListColumnCollection
                    With lstView
                        objListColumn.AddColumn(.Columns)
                    End With
                Next
            End With
        End Sub
#End Region

        ''' <summary>
        ''' Returns OK without asking when the edited group is marked DeleteData, or when its send group
        ''' is unchanged. If the user answers No, nothing is changed and No is returned.
        ''' </summary>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As Address.CGroupAbbr, ByVal objEditGroupAbbr As Address.CGroupAbbr, ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objParameterInfo As GUI.CParameterInfo) As Windows.Forms.DialogResult
            If objEditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.DeleteData Then
                Return Windows.Forms.DialogResult.OK
            End If
            If objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
                Return Windows.Forms.DialogResult.OK
            End If
            Dim objMessageBox As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)
            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = Windows.Forms.DialogResult.No Then
                Return Windows.Forms.DialogResult.No
            Else
                For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' Or evaluates both IsEntry and IsError. Only keys that are entries or in
                        ' error are checked.
                        If .IsEntry Or .IsError Then
                            ' A program key is deleted only if it is in GroupAbbr send mode,
                            ' points at this group number, and has a send group that differs from
                            ' the edited one. Group numbers are compared as integers, so "01" and
                            ' "1" match.
                            If .WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup AndAlso _
                               .WhatIsMySendMode() = CEnumDefine.SendModeType.GroupAbbr AndAlso _
                               CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                                CProgramKey.DeleteProgramKey(objProgramKey)
                            End If
                        End If
                    End With
                Next
                ' The list views are refreshed only after the user has confirmed with Yes, so keys
                ' deleted above stop showing.
                objParameterInfo.UpdateListViewByDeleteGroupAbbr()
                Return Windows.Forms.DialogResult.OK
            End If
        End Function

        ''' <summary>
        ''' CreateData and OnError map to NonData. NoEditData, UpdateData and Duplicate map to DeleteData. Any
        ''' other flag is left as it is.
        ''' </summary>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As Address.CGroupAbbr, ByVal objProgramKeyCollection As CProgramKeyCollection)
            With objGroupAbbr
                ' Set Group Abbreviation to unregistered
                ' Set Edit Flag
                Select Case .EditFlag
                    Case CEnumDefine.EEditFlag.CreateData, CEnumDefine.EEditFlag.OnError
                        .EditFlag = CEnumDefine.EEditFlag.NonData
                    Case CEnumDefine.EEditFlag.NoEditData
                        .EditFlag = CEnumDefine.EEditFlag.DeleteData

                    Case CEnumDefine.EEditFlag.UpdateData, CEnumDefine.EEditFlag.Duplicate
                        .EditFlag = CEnumDefine.EEditFlag.DeleteData
                End Select
                'Set edited information to register information
                .SetDefault(False)

                ' Clear GroupAbbr data in program key
                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

    End Class
End Namespace
