''' <summary>
''' A fixture whose every test gets a new test bed, disposed once the test is over. A test fails
''' when a dialog it did not expect was shown (see CUi.Unexpected).
''' </summary>
Public MustInherit Class CBedFixture

    Protected myBed As CTestBed

    <SetUp()> _
    Public Sub NewBed()
        myBed = New CTestBed
    End Sub

    <TearDown()> _
    Public Sub DisposeBed()
        Dim objUnexpected As New List(Of String)(CUi.Unexpected)
        myBed.Dispose()
        ' The windows' fonts and images are released here, while no window is at work: Mono's
        ' drawing library is not safe to release them from the finalizer while it draws.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        CollectionAssert.IsEmpty(objUnexpected, "dialogs the test did not expect")
    End Sub

End Class
