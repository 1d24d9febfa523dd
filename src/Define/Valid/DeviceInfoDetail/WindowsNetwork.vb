' Checks a Windows network settings object from the device data against a matching definition
' object, field by field, and reports whether every field passed. Each value is passed to
' chkDefineItem with its definition entry, and each failure is recorded through setErrorItem with
' a WINDOWS_NETWORK key. All failing fields are collected rather than stopping at the first.
' Valids works on the ErrorLists it inherits from CommonCheck: it clears the list first and
' derives its Boolean from it last, so callers read the detailed failures from that list after the
' call and before the next validation.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check.CommonCheck
Namespace Define.Valid.DeviceInfoDetail
    Public Class WindowsNetwork
        Inherits Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Network.CWindowsNetwork, _
                                        ByVal objDefObject As CWindowsNetwork) As Boolean

            ' ErrorLists is reached from a Shared method, so it is shared state; without this
            ' clear, entries left by an earlier call would make this call return False.
            ErrorLists.Clear()
            Dim i As Integer
            Dim j As Integer
            With objCheckObject

                If Not chkDefineItem(.WorkGroup, objDefObject.WorkGroup) Then
                    setErrorItem(WINDOWS_NETWORK.WorkGroup)
                End If
                If Not chkDefineItem(.Host, objDefObject.Host) Then
                    setErrorItem(WINDOWS_NETWORK.Host)
                End If
                If Not chkDefineItem(.Comment, objDefObject.Comment) Then
                    setErrorItem(WINDOWS_NETWORK.Comment)
                End If
                With .ScanFunction
                    If Not chkDefineItem(.Enable, objDefObject.ScanFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_Enable)
                    End If
                    If Not chkDefineItem(.NtlmSetting, objDefObject.ScanFunction.NtlmSetting) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmSetting)
                    End If
                    If Not chkDefineItem(.NtlmUserAuthentication, objDefObject.ScanFunction.NtlmUserAuthentication) Then
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmUserAuthentication)
                    End If
                End With

                With .PrintFunction
                    If Not chkDefineItem(.Enable, objDefObject.PrintFunction.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.PrintFunction_Enable)
                    End If

                    ' A missing printer list is treated as an empty one: its count is taken as "0"
                    ' and compared with the defined ArraySize, so it passes only where the
                    ' definition allows zero entries.
                    If IsNothing(.SmbPrinterList) Then
                        If Not chkDefineItem("0", objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        End If
                    Else
                        ' The count is compared as text with the defined ArraySize, and the
                        ' entries are checked only when the two match. A size mismatch therefore
                        ' records one ArraySize error and no per-entry errors; for example, 3
                        ' printers against a defined size of 2 stop here.
                        If Not chkDefineItem(.SmbPrinterList.Count.ToString, objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        Else
                            ' Every entry is checked against the single SmbPrinter definition, so
                            ' all printers share one rule set for Index and Name.
                            For i = 0 To .SmbPrinterList.Count - 1
                                With .SmbPrinterList(i)
                                    If Not chkDefineItem(.Index, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Index) Then
                                        ' ErrorArrayPoint receives the zero-based position of the
                                        ' failing entry before the error is recorded, and it is
                                        ' assigned only on failure. If the second of three
                                        ' printers fails on Name, it holds 1.
                                        ErrorArrayPoint = i
                                        setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Index)
                                    End If
                                    If Not chkDefineItem(.Name, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Name) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Name)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With

                With .Wins
                    If Not chkDefineItem(.Enable, objDefObject.Wins.Enable) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_Enable)
                    End If
                    If Not chkDefineItem(.AutoObtainSetting, objDefObject.Wins.AutoObtainSetting) Then
                        setErrorItem(WINDOWS_NETWORK.Wins_AutoObtainSetting)
                    End If
                    ' The WINS server list follows the same pattern as the printer list. Nothing
                    ' counts as zero servers, and the per-server checks on Index, Priority and
                    ' IpAddress run only when the count matches ArraySize.
                    If IsNothing(.WinsServerList) Then
                        If Not chkDefineItem("0", objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        End If
                    Else
                        If Not chkDefineItem(.WinsServerList.Count.ToString, objDefObject.Wins.ServerList.ArraySize) Then
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        Else
                            ' j is a separate counter from the printer loop's i; each server's
                            ' failures set ErrorArrayPoint to j, its zero-based position in
                            ' WinsServerList.
                            For j = 0 To .WinsServerList.Count - 1
                                With .WinsServerList(j)
                                    If Not chkDefineItem(.Index, objDefObject.Wins.ServerList.Server.Index) Then
                                        ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Index)
                                    End If
                                    If Not chkDefineItem(.Priority, objDefObject.Wins.ServerList.Server.Priority) Then
                                        ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Priority)
                                    End If
                                    If Not chkDefineItem(.IpAddress, objDefObject.Wins.ServerList.Server.IpAddress) Then
                                        ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With

            End With

            'Return
            If ErrorLists.Count > 0 Then
                ' The result is False whenever any check above added an entry to ErrorLists, and
                ' True only when none did.
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
