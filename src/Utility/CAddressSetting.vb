' Clears every entry of a device address object and records how each slot must be handled on save.
' The abbreviated-entry, group-entry and program-key collections are each walked in turn against
' the matching collection of an original copy. Each item's EditFlag is set from its error state,
' its entry state and its current flag. A separate routine upper-cases the SMB host name.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace Utility
    Public Class CAddressSetting
        ''' <summary>
        ''' Each pass touches only its own pair of collections, so the three calls do not depend on
        ''' one another's order.
        ''' </summary>
        Public Shared Sub AllClear(ByVal objAddress As CAddress, ByVal objOriginalAddress As CAddress)
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
        End Sub

        ''' <summary>
        ''' The counter i pairs each item with the original at the same position, so both
        ''' collections must list slots in the same order.
        ''' </summary>
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, ByVal objAbbrOriginalCollection As CAbbrCollection)
            Dim i As Integer = 0
            For Each objItem As Address.CAbbr In objAbbrCollection
                With objItem
                    ' The error check comes first, so an errored item is judged by what the
                    ' original slot held, not by its own flag.
                    If .IsError Then
                        .SetDefault(False)
                        If objAbbrOriginalCollection(i).IsEntry Then
                            ' An errored item is marked for deletion if the original slot held an
                            ' entry, otherwise it becomes an empty slot.
                            .EditFlag = EEditFlag.DeleteData
                        Else
                            .EditFlag = EEditFlag.NonData
                        End If
                    ' Items that are neither errored nor entries, such as untouched empty slots,
                    ' keep their flag.
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        ' For example, an entry flagged CreateData ends as NonData, while one
                        ' flagged anything else ends as DeleteData.
                        Select Case .EditFlag
                            Case EEditFlag.CreateData
                                ' A new entry, not on the device yet, just becomes an empty slot;
                                ' any other entry is marked for deletion.
                                .EditFlag = EEditFlag.NonData
                            Case Else
                                .EditFlag = EEditFlag.DeleteData
                        End Select
                    End If
                End With
                ' The counter advances for every item, including skipped ones, to keep the
                ' positions aligned with the original.
                i += 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same rules as the abbreviated-entry pass to group entries, again pairing
        ''' items by position.
        ''' </summary>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)
            Dim i As Integer = 0
            For Each objItem As Address.CGroupAbbr In objGroupAbbrCollection
                With objItem
                    If .IsError Then
                        .SetDefault(False)
                        If objGroupAbbrOriginalCollection(i).IsEntry Then
                            .EditFlag = EEditFlag.DeleteData
                        Else
                            .EditFlag = EEditFlag.NonData
                        End If
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case EEditFlag.CreateData
                                .EditFlag = EEditFlag.NonData
                            Case Else
                                .EditFlag = EEditFlag.DeleteData
                        End Select
                    End If
                End With
                i += 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same rules to program keys, pairing each key with the original at the same
        ''' position.
        ''' </summary>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)
            Dim i As Integer = 0
            For Each objItem As Address.CProgramKey In objProgramKeyCollection
                With objItem
                    If .IsError Then
                        .SetDefault(False)
                        If objProgramKeyOriginalCollection(i).IsEntry Then
                            .EditFlag = EEditFlag.DeleteData
                        Else
                            .EditFlag = EEditFlag.NonData
                        End If
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case EEditFlag.CreateData
                                .EditFlag = EEditFlag.NonData
                            Case Else
                                .EditFlag = EEditFlag.DeleteData
                        End Select
                    End If
                End With
                i += 1
            Next
        End Sub

        ''' <summary>
        ''' Replaces the SMB host with its upper-case form in place and leaves the other SMB
        ''' settings unchanged.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As Parameter.CAddressInfo)
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub


    End Class
End Namespace
