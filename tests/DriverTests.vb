Imports AlreVia.Driver

Public Class DriverTests

    <Fact>
    Public Sub BootReportsTheProcessorOfTheBootFile()
        Dim system = Booted(ProcessorType.T11)
        Assert.Equal(ProcessorType.T11, system.ProcessorInfo.Type)
        Assert.Equal(CommunicationState.Ok, system.TestCommunication())
    End Sub

End Class
