''' <summary>A fixture whose every test gets a new test bed, disposed once the test is over.</summary>
Public MustInherit Class CBedFixture

    Protected myBed As CTestBed

    <SetUp()> _
    Public Sub NewBed()
        myBed = New CTestBed
    End Sub

    <TearDown()> _
    Public Sub DisposeBed()
        myBed.Dispose()
        ' The windows' fonts and images are released here, while no window is at work: Mono's
        ' drawing library is not safe to release them from the finalizer while it draws.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

End Class
