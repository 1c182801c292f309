Imports XYZMesh.My_Test_Service

''' <summary>The mwsService client against the stand-in server in stubs/ on a free loopback port.</summary>
Public Class ServiceTests
    ''' <summary>
    ''' Port 0 lets the system pick a free port; the listener is stopped only to release it for the
    ''' server, and svc is set to a client addressed at that port.
    ''' </summary>
    Private Shared Function StandIn(ByRef svc As mwsService) As MwsServiceStub.Server
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        StandIn = New MwsServiceStub.Server(port)
        StandIn.Start()
        svc = New mwsService With {.Url = "http://127.0.0.1:" & port & "/mwsService/services/mwsService"}
    End Function

    ''' <summary>Say_HelloAsync, then pumps until Say_HelloCompleted has been raised.</summary>
    Private Shared Function Completed(ByVal svc As mwsService) As Say_HelloCompletedEventArgs
        Dim got As Say_HelloCompletedEventArgs = Nothing
        ' The handler keeps the event args; the loop pumps messages so the completion can be
        ' delivered, giving up after 20 seconds and returning Nothing.
        AddHandler svc.Say_HelloCompleted, Sub(s, e) got = e
        svc.Say_HelloAsync("token", {1, 2, 3}, "Ann", "Bob")
        Dim t = Date.Now.AddSeconds(20)
        Do While got Is Nothing AndAlso Date.Now < t
            Pump(20)
        Loop
        Return got
    End Function

    <Fact>
    Public Sub SayHelloAnswersSyncAndAsync()
        Dim svc As mwsService = Nothing
        Dim stub = StandIn(svc)
        Try
            Assert.Equal("Hello Ann and Bob, 3 bytes received", svc.Say_Hello("token", {1, 2, 3}, "Ann", "Bob"))
            Dim e = Completed(svc)
            Assert.Null(e.Error)
            Assert.Equal("Hello Ann and Bob, 3 bytes received", e.Result)
        Finally
            stub.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SayHelloCompletedCarriesTheErrorWhenTheServerIsGone()
        Dim svc As mwsService = Nothing
        ' The server is stopped before the call, so the request fails.
        StandIn(svc).Stop()
        Dim e = Completed(svc)
        Assert.IsType(Of Net.WebException)(e.Error)
        ' Reading Result rethrows, wrapping the same WebException as the inner exception.
        Assert.Same(e.Error, Assert.ThrowsAny(Of Exception)(Function() e.Result).InnerException)
    End Sub
End Class
