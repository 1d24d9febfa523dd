Imports System.IO
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Standin
Imports DRADEVIO.bt.psa.v2.Standin.Host
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main

''' <summary>
''' A host set up for one test: its own data, log, help and device folders, the plug-in made as the
''' host stand-in makes it, stand-in devices made for the test, and device windows opened on them.
''' </summary>
Public Class CTestBed
    Implements IDisposable

    Public Const Password As String = "admin1234"
    Public Const Key As String = "testkey"

    ''' <summary>A new default device, made once per run through SaveLocalFile as a new local file is made.</summary>
    Private Shared myDefaultDevice As CDevice

    Public ReadOnly Root As String
    Private myWindows As New List(Of Form)
    Private myDevices As New List(Of String)

    ''' <summary>A new bed; from now on every modal dialog is answered or cancelled (see CUi).</summary>
    Public Sub New()
        CUi.ClearAnswers()
        Root = Path.Combine(Path.GetTempPath(), "r1ph30-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(DataFolder)
        For Each strFile As String In Directory.GetFiles(CTestData.DataFolder)
            File.Copy(strFile, Path.Combine(DataFolder, Path.GetFileName(strFile)))
        Next
        Environment.SetEnvironmentVariable(CDeviceFile.FolderVariable, Path.Combine(Root, "Devices"))
    End Sub

    Public ReadOnly Property DataFolder() As String
        Get
            Return Path.Combine(Root, "Data")
        End Get
    End Property

    ''' <summary>The host's options for this bed, then the command line given.</summary>
    Private Function CommandLine(ByVal args() As String) As String()
        Dim objArgs As New List(Of String)(args)
        objArgs.AddRange(New String() {"--data", DataFolder, "--log", Path.Combine(Root, "Log"), _
                                       "--help-folder", Path.Combine(Root, "Help"), "--key", Key})
        If Array.IndexOf(args, "--password") < 0 Then objArgs.AddRange(New String() {"--password", Password})
        Return objArgs.ToArray()
    End Function

    ''' <summary>Runs the host stand-in with this command line, as a user starts it; its exit code.</summary>
    Public Function Run(ByVal ParamArray args() As String) As Integer
        Return Program.Main(CommandLine(args))
    End Function

    ''' <summary>The plug-in as the host sets it up for this command line (e.g. "--host", "mfp1").</summary>
    Public Function Plugin(ByVal ParamArray args() As String) As CR1Ph30Plugin
        Return Program.PluginFor(CommandLine(args))
    End Function

    ''' <summary>
    ''' Makes a stand-in device at the address: a new default device (no fax line chosen), changed
    ''' by the action given, with the bed's administrator password.
    ''' </summary>
    Public Function MakeDevice(ByVal strAddress As String, Optional ByVal objChange As Action(Of CDevice) = Nothing) As CDevice
        If myDefaultDevice Is Nothing Then
            Dim strFile As String = Path.Combine(Root, "default.bin")
            CUi.OnDialog(Of GUI.Main.FLocalFileSetting)(Sub(objDialog) CUi.Click(objDialog, "btnOK"))
            Assert.IsTrue(Plugin().SaveLocalFile("", "", strFile, Key), "a new local file")
            myDefaultDevice = BackupV23.CBackupDataFactory.LoadFromFileWithCrypto(strFile, Key).MfpDataList(0).IntegratedMfpData.Device
        End If
        Dim objFile As New CDeviceFile
        objFile.AdminPassword = Password
        objFile.Device = myDefaultDevice.Copy()
        objFile.Device.DeviceData = objFile.Device.DeviceDataB02.Copy()
        objFile.Device.SysName = strAddress
        objFile.Device.MacAddress = "02:00:00:00:00:" & (myDevices.Count + 1).ToString("X2")
        myDevices.Add(strAddress)
        If objChange IsNot Nothing Then objChange(objFile.Device)
        objFile.Save(DataFolder, strAddress)
        Return objFile.Device
    End Function

    ''' <summary>The device's data as the stand-in device holds it now.</summary>
    Public Function DeviceData(ByVal strAddress As String) As Device.CDeviceData
        Return CDeviceFile.Open(DataFolder, strAddress).Device.DeviceData
    End Function

    ''' <summary>Opens the device window on the device at the address (or on a local file), shown.</summary>
    Public Function OpenWindow(ByVal ParamArray args() As String) As FDeviceView
        If args.Length = 1 Then args = New String() {"--host", args(0)}
        Dim objWindow As FDeviceView = DirectCast(Plugin(args).GetDeviceInfoForm(), FDeviceView)
        Assert.IsNotNull(objWindow, "the device window")
        myWindows.Add(objWindow)
        objWindow.Show()
        Application.DoEvents()
        Return objWindow
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        CUi.ClearAnswers()
        For Each objWindow As Form In myWindows
            If Not objWindow.IsDisposed Then objWindow.Dispose()
        Next
        Environment.SetEnvironmentVariable(CDeviceFile.FolderVariable, Nothing)
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
