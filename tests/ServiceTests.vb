Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks
Imports System.Web.Services.Protocols
Imports MzInterface.lanmezo

Public Class SettleStandIn
    Inherits StandIn

    Public Sub New()
        MyBase.New("SettleService.exe", Function(port) "http://localhost:" & port & "/settle/api/")
    End Sub
End Class

Public Class ServiceTests
    Implements IClassFixture(Of SettleStandIn)

    Private ReadOnly url As String
    Private Const Request = "<req n=""1"">x &amp; y</req>"

    Public Sub New(ByVal server As SettleStandIn)
        url = "http://localhost:" & server.Port & "/settle/api/"
    End Sub

    ' A client made as the program makes it, its endpoint from the settings.
    Private Shared Function Client(ByVal endpoint As String) As SettleAccountsServiceImplService
        ' The settings object is process-wide, so each call here changes the endpoint for every
        ' client built after it. Tests share it without racing because SlipTests.vb turns off
        ' parallel test runs for the whole assembly.
        Global.MzInterface.My.MySettings.Default("MzInterface_lanmezo_SettleAccountsServiceImplService") = endpoint
        Return New SettleAccountsServiceImplService()
    End Function

    Private Shared Function Answer(ByVal operation As String) As String
        Return "<result operation=""" & operation & """>" & Request & "</result>"
    End Function

    <Fact>
    Public Sub EachOperationReturnsTheServiceAnswer()
        Dim service = Client(url)
        Assert.Equal(Answer("authValidate"), service.authValidate(Request))
        Assert.Equal(Answer("preSettleAccounts"), service.preSettleAccounts(Request))
        Assert.Equal(Answer("toSettleAccounts"), service.toSettleAccounts(Request))
        Assert.Equal(Answer("correctDocument"), service.correctDocument(Request))
        Assert.Equal(Answer("undoDocument"), service.undoDocument(Request))
        Assert.Equal(Answer("printDocument"), service.printDocument(Request))
    End Sub

    <Fact>
    Public Async Function EachAsyncCallRaisesItsCompletedEventWithTheAnswer() As Task
        Dim service = Client(url)
        Dim answers = New List(Of String)
        Dim allDone = New TaskCompletionSource(Of Boolean)
        ' The lock keeps the list and its count consistent if completion events overlap. The sixth
        ' answer, whichever operation it belongs to, completes allDone.
        Dim record = Sub(result As String)
                         SyncLock answers
                             answers.Add(result)
                             If answers.Count = 6 Then allDone.SetResult(True)
                         End SyncLock
                     End Sub
        AddHandler service.authValidateCompleted, Sub(sender, e) record(e.Result)
        AddHandler service.preSettleAccountsCompleted, Sub(sender, e) record(e.Result)
        AddHandler service.toSettleAccountsCompleted, Sub(sender, e) record(e.Result)
        AddHandler service.correctDocumentCompleted, Sub(sender, e) record(e.Result)
        AddHandler service.undoDocumentCompleted, Sub(sender, e) record(e.Result)
        AddHandler service.printDocumentCompleted, Sub(sender, e) record(e.Result)
        ' Calls outstanding together need distinct user states; one may be Nothing.
        service.authValidateAsync(Request)
        service.preSettleAccountsAsync(Request, "preSettleAccounts")
        service.toSettleAccountsAsync(Request, "toSettleAccounts")
        service.correctDocumentAsync(Request, "correctDocument")
        service.undoDocumentAsync(Request, "undoDocument")
        service.printDocumentAsync(Request, "printDocument")
        ' If the six answers do not all arrive, WhenAny returns the 30-second delay instead, and
        ' Assert.Same fails rather than letting the test hang.
        Assert.Same(allDone.Task, Await Task.WhenAny(allDone.Task, Task.Delay(30000)))
        ' Completion order is not fixed, so the answers are sorted by ordinal comparison. All
        ' answers share the same prefix, so they sort by operation name, and the expected names
        ' are already in that order (pre before print because e < i).
        Assert.Equal({"authValidate", "correctDocument", "preSettleAccounts", "printDocument", "toSettleAccounts", "undoDocument"}.Select(AddressOf Answer), answers.OrderBy(Function(a) a, StringComparer.Ordinal))
    End Function

    <Fact>
    Public Sub FaultsAndTransportFailuresSurfaceAsExceptions()
        Dim service = Client(url)
        ' An empty xml_arg makes XElement.Parse fail on the server; the fault string it sends back
        ' becomes the SoapException message. An unclosed element on the next line faults the same
        ' way.
        Assert.Contains("Root element is missing", Assert.Throws(Of SoapException)(Function() service.authValidate("")).Message)
        Assert.Throws(Of SoapException)(Function() service.toSettleAccounts("<req>"))
        service.Url = "http://localhost:1/settle/api/"
        ' Port 1 is given so the request fails while connecting; that is expected as a
        ' WebException, not a SOAP fault.
        Assert.Throws(Of WebException)(Function() service.authValidate(Request))
    End Sub

    <Fact>
    Public Async Function CancelAsyncEndsAPendingCallAsCancelled() As Task
        ' Port 0 lets the system pick a free port. This listener accepts the connection but never
        ' answers, so the call stays pending until it is cancelled.
        Dim silent = New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Dim service = Client("http://localhost:" & CType(silent.LocalEndpoint, IPEndPoint).Port & "/settle/api/")
        Dim completed = New TaskCompletionSource(Of undoDocumentCompletedEventArgs)
        AddHandler service.undoDocumentCompleted, Sub(sender, e) completed.SetResult(e)
        Dim state = New Object()
        service.undoDocumentAsync(Request, state)
        ' Awaiting the accept makes sure the request is in flight before CancelAsync runs. The
        ' connection is held open until the completion has been seen.
        Using connection = Await silent.AcceptTcpClientAsync()
            service.CancelAsync(state)
            Assert.Same(completed.Task, Await Task.WhenAny(completed.Task, Task.Delay(30000)))
        End Using
        silent.Stop()
        Assert.True(completed.Task.Result.Cancelled)
        ' Reading Result on cancelled completion arguments throws InvalidOperationException, so
        ' the cancelled call yields no answer.
        Assert.Throws(Of InvalidOperationException)(Function() completed.Task.Result.Result)
    End Function

    <Fact>
    Public Sub DefaultCredentialsFollowALocalEndpointUntilACallerSetsThem()
        Dim service = Client("http://localhost:18081/settle/api/")
        Assert.True(service.UseDefaultCredentials)
        ' Changing Url through the proxy's own property, even to another port on localhost, is
        ' expected to clear the flag.
        service.Url = "http://localhost:80/settle/api/"
        Assert.False(service.UseDefaultCredentials)

        service = Client("http://localhost:18081/settle/api/")
        ' Set through the base SoapHttpClientProtocol, the same change is expected to leave the
        ' flag as it was.
        CType(service, SoapHttpClientProtocol).Url = "http://insurance.example/settle/api/"
        Assert.True(service.UseDefaultCredentials)

        service = Client("http://localhost:18081/settle/api/")
        ' Once a caller has set the flag, later Url changes are expected to keep it.
        service.UseDefaultCredentials = True
        service.Url = "http://insurance.example/settle/api/"
        Assert.True(service.UseDefaultCredentials)

        Assert.False(Client("http://insurance.example:8081/settle/api").UseDefaultCredentials)
    End Sub
End Class
