Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Main

''' <summary>The host's calls into the plug-in, each as the host stand-in makes it.</summary>
<TestFixture(), Apartment(Threading.ApartmentState.STA)> _
Public Class CHostCallTests

    Private myBed As CTestBed

    <SetUp()> _
    Public Sub NewBed()
        CUi.ClearAnswers()
        myBed = New CTestBed
    End Sub

    <TearDown()> _
    Public Sub DisposeBed()
        myBed.Dispose()
    End Sub

    <Test()> _
    Public Sub SupportedModels_SixteenKeys()
        Assert.AreEqual(16, myBed.Plugin().GetTargetKeyCollection().Count)
    End Sub

    <Test()> _
    Public Sub OpenWindow_OnAStandInDevice()
        myBed.MakeDevice("mfp1")
        Dim objWindow As FDeviceView = myBed.OpenWindow("mfp1")
        StringAssert.Contains("mfp1", objWindow.Text)
        CollectionAssert.IsEmpty(CUi.Unexpected)
    End Sub

End Class
