' Stand-in for the host tool: does the host's part and no more. It creates the plug-in, gives it
' its folders, crypto key, message-box title and the managed device (built from the command line),
' and calls one of the plug-in's entry points. See README.md for the commands.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.BackupV23
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ExecutableTask

Public Module Program

#Region "Variable"
    ''' <summary>The options (--name value, or --name alone for a switch) and the other arguments.</summary>
    Private myOptions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private myArguments As New List(Of String)
#End Region

    ''' <summary>Runs one command; the exit code is 0 on success, 1 on failure, 2 on a wrong command line.</summary>
    <STAThread()> _
    Public Function Main(ByVal args() As String) As Integer
        parseArguments(args)
        If myArguments.Count = 0 Then
            Console.WriteLine("Host <command> [arguments] [options]; see stubs/Host/README.md")
            Return 2
        End If

        Application.EnableVisualStyles()
        Dim objPlugin As CR1Ph30Plugin = createPlugin()
        Dim blnResult As Boolean
        Select Case myArguments(0).ToLowerInvariant()
            Case "open"
                Dim objForm As Form = objPlugin.GetDeviceInfoForm()
                blnResult = objForm IsNot Nothing
                If blnResult Then Application.Run(objForm)
            Case "new-file"
                blnResult = objPlugin.SaveLocalFile("", "", argument(1), objPlugin.CryptoKey)
            Case "rekey"
                blnResult = objPlugin.SaveLocalFile(argument(1), argument(2), argument(3), argument(4))
            Case "models"
                For Each objKey As CDeviceKey In objPlugin.GetTargetKeyCollection()
                    Console.WriteLine("{0}  {1}  {2}", objKey.SysObjectId, objKey.Version, objKey.ModelName)
                Next
                blnResult = True
            Case "market-areas"
                Using objCombo As New ComboBox, objForm As New Form
                    objForm.Controls.Add(objCombo)
                    objPlugin.SetMarketAreaDataSource(objCombo)
                    For i As Integer = 0 To objCombo.Items.Count - 1
                        objCombo.SelectedIndex = i
                        Console.WriteLine("{0}  {1}", objCombo.SelectedValue, objCombo.Text)
                    Next
                End Using
                blnResult = True
            Case "confirm-admin"
                blnResult = objPlugin.ConfirmAdmin(getOption("password", ""), Nothing)
            Case "confirm-admin-task"
                blnResult = objPlugin.GetConfirmAdminWithoutGuiTask().Execute()
            Case "set-datetime"
                Dim dtmValue As DateTime = DateTime.Now
                If myOptions.ContainsKey("date") Then dtmValue = DateTime.Parse(myOptions("date"), Globalization.CultureInfo.InvariantCulture)
                blnResult = objPlugin.ChangeDeviceDateTime(getOption("password", ""), Nothing, myOptions.ContainsKey("local-pc"), dtmValue, getOption("zone", "+00:00"))
            Case "convert"
                Dim objV20 As DataObject.CDevice = objPlugin.ConvertToV2DataFormat(argument(1), objPlugin.CryptoKey)
                Dim objAll As IDevice() = objPlugin.ConvertToAllDataFormat(argument(1), objPlugin.CryptoKey)
                With DirectCast(objAll(0), DataObjectV23.CDevice).DeviceDataB02
                    Console.WriteLine("V23: {0} speed dials, {1} accounts, {2} users", countEntries(.Address.AbbrCollection), _
                                      .Authentication.TrackCollection.Count, .Authentication.UserCollection.Count)
                End With
                With objV20.DeviceDataB02
                    Console.WriteLine("V20: {0} speed dials, {1} accounts, {2} users", countEntries(.Address.AbbrCollection), _
                                      .Authentication.TrackCollection.Count, .Authentication.UserCollection.Count)
                End With
                blnResult = True
            Case "bulk-copy"
                blnResult = bulkCopy(objPlugin)
            Case "make-device"
                blnResult = makeDevice(objPlugin)
            Case Else
                Console.WriteLine("Unknown command: " & myArguments(0))
                Return 2
        End Select
        Console.WriteLine(blnResult)
        Return If(blnResult, 0, 1)
    End Function

    ''' <summary>The plug-in as a command line sets it up (the command itself is not run).</summary>
    Public Function PluginFor(ByVal args() As String) As CR1Ph30Plugin
        parseArguments(args)
        Return createPlugin()
    End Function

    ''' <summary>Splits the command line into the options (--name value, or --name alone) and the other arguments.</summary>
    Private Sub parseArguments(ByVal args() As String)
        myOptions.Clear()
        myArguments.Clear()
        For i As Integer = 0 To args.Length - 1
            If args(i).StartsWith("--") Then
                If i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("--") AndAlso args(i) <> "--local-pc" Then
                    myOptions(args(i).Substring(2)) = args(i + 1)
                    i += 1
                Else
                    myOptions(args(i).Substring(2)) = ""
                End If
            Else
                myArguments.Add(args(i))
            End If
        Next
    End Sub

    ''' <summary>The plug-in, set up as the host does it, on the device the command line names.</summary>
    Private Function createPlugin() As CR1Ph30Plugin
        Dim strExeFolder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim objPlugin As New CR1Ph30Plugin
        objPlugin.DataFolderPath = folderOption("data", Path.Combine(strExeFolder, "Data"))
        objPlugin.LogFolderPath = folderOption("log", Path.Combine(strExeFolder, "Log"))
        objPlugin.HelpFolderPath = folderOption("help-folder", Path.Combine(strExeFolder, "Help"))
        ' The stand-in devices: <data folder>/Devices unless PSA_DEVICE_FOLDER names another folder.
        If Environment.GetEnvironmentVariable(CDeviceFile.FolderVariable) Is Nothing Then
            Environment.SetEnvironmentVariable(CDeviceFile.FolderVariable, CDeviceFile.FolderOf(objPlugin.DataFolderPath))
        End If
        objPlugin.CryptoKey = getOption("key", "standin")
        objPlugin.MessageBoxTitle = getOption("title", "Device Setting")
        objPlugin.Receiver = New CReceiver
        objPlugin.Template = createTemplate()
        objPlugin.TargetDeviceManagementInfo = createDeviceManagementInfo(objPlugin, getOption("host", ""), getOption("password", ""))
        Return objPlugin
    End Function

    ''' <summary>The host's templates: one standard account and one standard user, the default of each list.</summary>
    Private Function createTemplate() As Template.CTemplate
        Dim objTemplate As New Template.CTemplate
        objTemplate.TrackTemplateList.Add(New Template.CTrackTemplate With {.Name = "Standard"})
        objTemplate.UserTemplateList.Add(New Template.CUserTemplate With {.Name = "Standard"})
        Return objTemplate
    End Function

    ''' <summary>The managed device: address or local file, password, market area, model, load settings, restore file.</summary>
    Private Function createDeviceManagementInfo(ByVal objPlugin As CR1Ph30Plugin, ByVal strHost As String, ByVal strPassword As String) As CDeviceManagementInfo
        Dim objInfo As New CDeviceManagementInfo
        With objInfo
            .HostAddress = strHost
            .AdminInfo.Password = strPassword
            .MarketArea = getOption("market", "Japan")
            .ModelName = getOption("model", "Generic 35C-1")
            .GroupName = getOption("group", "Group")
            .RegisterName = getOption("register", "Register")
            .SysName = strHost
            For Each objKey As CDeviceKey In objPlugin.GetTargetKeyCollection()
                If objKey.ModelName = .ModelName Then .SysObjectId = objKey.SysObjectId
            Next
            If myOptions.ContainsKey("local") Then
                .IsLocalFileManagement = True
                .LocalFileName = myOptions("local")
            End If
            If myOptions.ContainsKey("restore") Then
                .SuperRestoreInfo.Enable = True
                .SuperRestoreInfo.FileName = myOptions("restore")
            End If
            Dim strFunctions As String = getOption("functions", "Address,UserAuth,Admin")
            For Each enmFunction As EFunction In [Enum].GetValues(GetType(EFunction))
                Dim objLoadConfig As New CLoadConfig
                objLoadConfig.FunctionKind = enmFunction
                objLoadConfig.DoLoad = enmFunction = EFunction.ProductInfo OrElse Array.IndexOf(strFunctions.Split(","c), enmFunction.ToString()) >= 0
                objLoadConfig.DoWrite = objLoadConfig.DoLoad
                objLoadConfig.CanOperate = objLoadConfig.DoLoad
                .LoadConfigList.Add(objLoadConfig)
                Dim objPermission As New CAccessPermission
                objPermission.FunctionKind = enmFunction
                objPermission.HavePermission = True
                .AccessPermissionList.Add(objPermission)
            Next
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Copies the --host device's speed dials, accounts and users onto the device at the address
    ''' given (its password: --dest-password, else --password): load task, confirm task, write task.
    ''' </summary>
    Private Function bulkCopy(ByVal objPlugin As CR1Ph30Plugin) As Boolean
        Dim objSource As CDeviceManagementInfo = objPlugin.TargetDeviceManagementInfo
        Dim strLogFile As String = "BulkCopy.log"
        Dim objLoadTask As CBulkCopySourceDeviceLoadTask = objPlugin.GetBulkCopySourceDeviceLoadTask(strLogFile)
        If Not objLoadTask.Execute() Then Return False

        objPlugin.TargetDeviceManagementInfo = createDeviceManagementInfo(objPlugin, argument(1), getOption("dest-password", getOption("password", "")))
        If Not objPlugin.GetBulkCopyDestinationConfirm(strLogFile).Execute() Then Return False
        Return objPlugin.GetBulkCopyWriteTask(objLoadTask.Device, strLogFile).Execute()
    End Function

    ''' <summary>
    ''' Makes a stand-in device at the address (password --password): the device saved in the local
    ''' file --from (key --key), or else a new default device (as a new local file is made: the
    ''' fax-type dialog is shown).
    ''' </summary>
    Private Function makeDevice(ByVal objPlugin As CR1Ph30Plugin) As Boolean
        Dim strFrom As String = getOption("from", "")
        If strFrom = "" Then
            strFrom = Path.GetTempFileName()
            If Not objPlugin.SaveLocalFile("", "", strFrom, objPlugin.CryptoKey) Then Return False
        End If
        Dim objContainer As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(strFrom, objPlugin.CryptoKey)
        If objContainer Is Nothing Then Return False

        Dim objFile As New CDeviceFile
        objFile.AdminPassword = getOption("password", "")
        objFile.Device = objContainer.MfpDataList(0).IntegratedMfpData.Device
        objFile.Device.DeviceData = objFile.Device.DeviceDataB02.Copy()
        ' A stand-in device has a MAC address of its own (locally administered, random).
        Dim bytMac(5) As Byte
        Call New Random().NextBytes(bytMac)
        bytMac(0) = CByte((bytMac(0) Or 2) And &HFE)
        objFile.Device.MacAddress = BitConverter.ToString(bytMac).Replace("-", ":")
        With objPlugin.TargetDeviceManagementInfo
            objFile.Device.SysName = argument(1)
            objFile.Device.ModelName = .ModelName
            objFile.Device.SysObjectId = .SysObjectId
        End With
        objFile.Save(objPlugin.DataFolderPath, argument(1))
        Console.WriteLine(CDeviceFile.PathOf(objPlugin.DataFolderPath, argument(1)))
        Return True
    End Function

    Private Function countEntries(ByVal objList As IList) As Integer
        Dim intCount As Integer = 0
        For Each objItem As Object In objList
            If objItem.Name <> "" Then intCount += 1
        Next
        Return intCount
    End Function

    Private Function argument(ByVal intIndex As Integer) As String
        If intIndex < myArguments.Count Then Return myArguments(intIndex)
        Return ""
    End Function

    Private Function getOption(ByVal strName As String, ByVal strDefault As String) As String
        If myOptions.ContainsKey(strName) Then Return myOptions(strName)
        Return strDefault
    End Function

    ''' <summary>A folder option as the plug-in wants it: full, ending with a separator.</summary>
    Private Function folderOption(ByVal strName As String, ByVal strDefault As String) As String
        Dim strFolder As String = Path.GetFullPath(getOption(strName, strDefault))
        Directory.CreateDirectory(strFolder)
        If Not strFolder.EndsWith(Path.DirectorySeparatorChar.ToString()) Then strFolder &= Path.DirectorySeparatorChar
        Return strFolder
    End Function

    ''' <summary>The host's side of NotifyChangeDeviceManagement: reports the change.</summary>
    Private Class CReceiver
        Implements ResultReceiver.IDeviceManagementReceiver

        Public Sub ChangeDeviceManagement(ByVal deviceManagementInfo As CDeviceManagementInfo) Implements ResultReceiver.IDeviceManagementReceiver.ChangeDeviceManagement
            Console.WriteLine("Management info changed: " & deviceManagementInfo.HostAddress)
        End Sub
    End Class

End Module
