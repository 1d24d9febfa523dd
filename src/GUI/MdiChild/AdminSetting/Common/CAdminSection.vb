Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define

Namespace GUI.MdiChild.AdminSetting.Common
    ''' <summary>
    ''' What each administrator tree node stands for: the parts of the administrator settings it
    ''' shows (its section), the definition check of that section, and its edit state. The screens
    ''' and CErrorItemCollection (for a node whose screen is not open) both take the state from
    ''' here, so a node gives the same answer either way.
    ''' </summary>
    Public Class CAdminSection

#Region "定数"
        ''' <summary>The fax items (Fixed.FAX names) of the second line start with this.</summary>
        Private Const MULTI_LINE_PREFIX As String = "MultiLinesSetting_"
#End Region

#Region "区画"
        ''' <summary>
        ''' The parts of a node's section in the administrator settings, each with the name of its
        ''' field: the objects themselves, so a change to a part is a change to the settings. The
        ''' fax node has every part of the fax settings but the second line (the multi-line node's);
        ''' an LDAP server node has its server (none when the list is shorter); the online support
        ''' node has none.
        ''' </summary>
        Public Shared Function GetParts(ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType, _
                                        ByVal objSetting As CDeviceAdminSetting) As List(Of KeyValuePair(Of String, Object))
            Dim objParts As New List(Of KeyValuePair(Of String, Object))
            With objSetting
                Select Case enmType
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRootType
                        AddPart(objParts, "Admin", .PermanentSetting.Admin)
                        AddPart(objParts, "DateTimeSetting", .PermanentSetting.DateTimeSetting)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminScanType
                        AddPart(objParts, "ScanFunction", .PermanentSetting.Scan.ScanFunction)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                        For Each objField As Reflection.FieldInfo In GetType(DataObjectV23.Device.AdminSetting.Permanent.CPermanentFax).GetFields()
                            If objField.Name <> "MultiLinesSetting" Then
                                AddPart(objParts, objField.Name, objField.GetValue(.PermanentSetting.Fax))
                            End If
                        Next
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                        AddPart(objParts, "MultiLinesSetting", .PermanentSetting.Fax.MultiLinesSetting)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
                        AddPart(objParts, "Security", .PermanentSetting.Security)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        AddPart(objParts, "Power", .PermanentSetting.Power)
                        AddPart(objParts, "WeeklyTimer", .PermanentSetting.WeeklyTimer)
                        AddPart(objParts, "WorkingDaySetting", .PermanentSetting.WorkingDaySetting)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                        AddPart(objParts, "Power", .PermanentSetting.Power)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        AddPart(objParts, "WeeklyTimer", .PermanentSetting.WeeklyTimer)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        AddPart(objParts, "WorkingDaySetting", .PermanentSetting.WorkingDaySetting)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
                        AddPart(objParts, "NetworkSetting", .NetworkSetting)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminDnsType
                        AddPart(objParts, "TcpipGeneral", .NetworkSetting.TcpipGeneral)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRawType
                        AddPart(objParts, "RawPort", .NetworkSetting.RawPort)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
                        AddPart(objParts, "IPFiltering", .NetworkSetting.IPFiltering)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
                        AddPart(objParts, "Admission", .NetworkSetting.IPFiltering.Admission)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
                        AddPart(objParts, "Rejection", .NetworkSetting.IPFiltering.Rejection)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetWareType
                        AddPart(objParts, "NetWare", .NetworkSetting.NetWare)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIppType
                        AddPart(objParts, "Ipp", .NetworkSetting.Ipp)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFtpType
                        AddPart(objParts, "FtpClient", .NetworkSetting.FtpClient)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSnmpType
                        AddPart(objParts, "Snmp", .NetworkSetting.Snmp)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSmbType
                        AddPart(objParts, "WindowsNetwork", .NetworkSetting.WindowsNetwork)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
                        AddPart(objParts, "AppleTalk", .NetworkSetting.AppleTalk)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminBonjourType
                        AddPart(objParts, "Bonjour", .NetworkSetting.Bonjour)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapType
                        AddPart(objParts, "Ldap", .NetworkSetting.Ldap)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type To CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
                        Dim intIndex As Integer = enmType - CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
                        If intIndex < .NetworkSetting.Ldap.ServerList.Count Then
                            AddPart(objParts, "Server", .NetworkSetting.Ldap.ServerList(intIndex))
                        End If
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
                        AddPart(objParts, "MailSend", .NetworkSetting.MailSend)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminEMailPopType
                        AddPart(objParts, "MailReceive", .NetworkSetting.MailReceive)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                        AddPart(objParts, "TcpSocket", .NetworkSetting.TcpSocket)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
                        AddPart(objParts, "Ntp", .NetworkSetting.Ntp)
                End Select
            End With
            Return objParts
        End Function

        Private Shared Sub AddPart(ByVal objParts As List(Of KeyValuePair(Of String, Object)), ByVal strName As String, ByVal objPart As Object)
            objParts.Add(New KeyValuePair(Of String, Object)(strName, objPart))
        End Sub

        ''' <summary>
        ''' True for the group nodes, whose screens only show their children's settings (the tree
        ''' takes these nodes' state from their children) and for the LDAP node, whose servers have
        ''' nodes of their own.
        ''' </summary>
        Public Shared Function IsReadOnly(ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As Boolean
            Select Case enmType
                Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                     CR1Ph30PluginTypes.FunctionTreeNodeType.AdminLdapType
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "状態"
        ''' <summary>
        ''' The state of a node: NoEditData when its section is as loaded (DeviceDataB02), otherwise
        ''' OnError when the section's definition check refuses it, UpdateData when it passes (a
        ''' section without a check passes). objErrorLists, when given, gets a line per failed item
        ''' (see IsValid).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType, _
                                           ByVal objDeviceInfo As CDevice, _
                                           Optional ByVal objErrorLists As ArrayList = Nothing) As CEnumDefine.EEditFlag
            If objErrorLists IsNot Nothing Then objErrorLists.Clear()

            Dim objParts As List(Of KeyValuePair(Of String, Object)) = GetParts(enmType, objDeviceInfo.DeviceData.DeviceAdminSetting)
            Dim objOriginalParts As List(Of KeyValuePair(Of String, Object)) = GetParts(enmType, objDeviceInfo.DeviceDataB02.DeviceAdminSetting)
            Dim blnEdited As Boolean = (objParts.Count <> objOriginalParts.Count)
            For intIndex As Integer = 0 To Math.Min(objParts.Count, objOriginalParts.Count) - 1
                If Not objParts(intIndex).Value.Equals(objOriginalParts(intIndex).Value) Then
                    blnEdited = True
                End If
            Next
            If Not blnEdited Then
                Return CEnumDefine.EEditFlag.NoEditData
            End If

            If IsValid(enmType, objDeviceInfo, objErrorLists) Then
                Return CEnumDefine.EEditFlag.UpdateData
            End If
            Return CEnumDefine.EEditFlag.OnError
        End Function

        ''' <summary>
        ''' Runs the definition check of a node's section in the device's data (DeviceData); True
        ''' when it passes or the section has no check. The fax check covers both lines: the fax
        ''' node counts the failures of the first line's items, the multi-line node those of the
        ''' second line. objErrorLists, when given, gets one line per failed item: its name (the
        ''' Fixed member) and the message of why it failed.
        ''' </summary>
        Public Shared Function IsValid(ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType, _
                                       ByVal objDeviceInfo As CDevice, _
                                       ByVal objErrorLists As ArrayList) As Boolean
            Dim objFailed As New ArrayList
            With objDeviceInfo.DeviceData.DeviceAdminSetting
                Select Case enmType
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminRootType
                        If Not Validater.Execute(.PermanentSetting.Admin) Then AddFailed(objFailed, Function(o) o.ErrorItem_ADMIN.ToString(), Nothing)
                        If Not Validater.Execute(.PermanentSetting.DateTimeSetting) Then AddFailed(objFailed, Function(o) o.ErrorItem_DATE_TIME.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxRootType
                        If Not Validater.Execute(.PermanentSetting.Fax) Then AddFailed(objFailed, Function(o) o.ErrorItem_FAX.ToString(), False)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType
                        If Not Validater.Execute(.PermanentSetting.Fax) Then AddFailed(objFailed, Function(o) o.ErrorItem_FAX.ToString(), True)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
                        If Not Validater.Execute(.PermanentSetting.Power) Then AddFailed(objFailed, Function(o) o.ErrorItem_POWER.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        If Not Validater.Execute(.PermanentSetting.WeeklyTimer) Then AddFailed(objFailed, Function(o) o.ErrorItem_WEEKLY_TIMER.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
                        If Not Validater.Execute(.PermanentSetting.WorkingDaySetting) Then AddFailed(objFailed, Function(o) o.ErrorItem_WORKING_DAY_SETTING.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminDnsType
                        If Not Validater.Execute(.NetworkSetting.TcpipGeneral) Then AddFailed(objFailed, Function(o) o.ErrorItem_TCPIP_GENERAL.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminSmbType
                        If Not Validater.Execute(.NetworkSetting.WindowsNetwork) Then AddFailed(objFailed, Function(o) o.ErrorItem_WINDOWS_NETWORK.ToString(), Nothing)
                    Case CR1Ph30PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
                        If Not Validater.Execute(.NetworkSetting.TcpSocket, objDeviceInfo) Then AddFailed(objFailed, Function(o) o.ErrorItem_TCP_SOCKET.ToString(), Nothing)
                End Select
            End With
            If objErrorLists IsNot Nothing Then objErrorLists.AddRange(objFailed)
            Return objFailed.Count = 0
        End Function

        ''' <summary>
        ''' Adds a line for each item of Validater.ErrorLists, named by fncName. With blnMultiLine
        ''' given, only the items of the second fax line (True) or only the others (False).
        ''' </summary>
        Private Shared Sub AddFailed(ByVal objFailed As ArrayList, ByVal fncName As Func(Of ErrorListItem, String), _
                                     ByVal blnMultiLine As Boolean?)
            For Each objItem As ErrorListItem In Validater.ErrorLists
                Dim strName As String = fncName(objItem)
                If blnMultiLine.HasValue AndAlso strName.StartsWith(MULTI_LINE_PREFIX) <> blnMultiLine.Value Then
                    Continue For
                End If
                objFailed.Add(strName & ": " & _
                              Library.CResource.GetResource(Utility.CValidateError.ToResource(objItem.ErrorStatus, objItem.ErrorFormatPatternValue), "", "") & _
                              objItem.ErrorFormatPatternValue)
            Next
        End Sub
#End Region

    End Class
End Namespace
