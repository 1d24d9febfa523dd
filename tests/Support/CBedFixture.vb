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
    End Sub

End Class
