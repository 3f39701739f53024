Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' One test a job of WOLService, through its own OnStart, listener loop and OnStop.
''' </summary>
Public Class WOLServiceTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and calls Dispose after it, so every
    ''' test gets its own ServiceUnderTest, and it is stopped even when an assertion fails.
    ''' </summary>
    Private ReadOnly Service As New ServiceUnderTest

    ''' <summary>
    ''' Requests go to the loopback address on the port the service was given. WebClient throws a
    ''' WebException on an error status, so only successful answers come back as text.
    ''' </summary>
    Private Function GetText(path As String) As String
        Using Client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Return Client.DownloadString("http://127.0.0.1:" & Service.Port & path)
        End Using
    End Function

    Private Function LogText() As String
        ' The service writes one log file per month, named yyyyMM.txt under Log in its root, so
        ' this reads the current month's file.
        Return File.ReadAllText(Path.Combine(Service.Root, "Log", Format(Now, "yyyyMM") & ".txt"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Service.StopService()
    End Sub

    ''' <summary>
    ''' Starts WOLService.exe from Folder the README's way, and returns once it has started on Port.
    ''' </summary>
    Private Shared Function StartMonoService(Folder As String, Port As String) As Process
        ' The -d: option sets the service's working folder and -l: puts the lock file there. With
        ' --no-daemon, Host is the service process itself and can be signalled and awaited.
        Dim Info As New ProcessStartInfo("mono-service", "-d:" & Folder & " -l:" & Path.Combine(Folder, "lock") & " --no-daemon " & Path.Combine(Folder, "WOLService.exe")) With {.UseShellExecute = False}
        ' MONO_IOMAP=all makes Mono ignore case and path separator differences for the hosted
        ' process.
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim Host As Process = Process.Start(Info)
        Dim LogFile As String = Path.Combine(Folder, "Log", Format(Now, "yyyyMM") & ".txt")
        ' This polls for up to 200 × 100 ms = 20 s until the log records a start on Port. On
        ' timeout it returns anyway, and the requests that follow fail instead.
        For i = 1 To 200
            If File.Exists(LogFile) AndAlso File.ReadAllText(LogFile).Contains("Start Port:" & Port) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return Host
    End Function

    Private Shared Sub StopMonoService(Host As Process)
        ' SIGTERM makes mono-service stop the service, which should run its stop path before the
        ' host exits within 20 s.
        Process.Start("kill", "-TERM " & Host.Id).WaitForExit()
        Assert.True(Host.WaitForExit(20000))
    End Sub

    <Fact>
    Public Sub StartWritesIniInItsFolderWhenMissingAndUsesThePortAndLogFolderSetThere()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "WOLServiceW1" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(Service.Root, "WOLService.exe"), Path.Combine(Folder, "WOLService.exe"), True)
        ' With no Ini.xml present, the first start must write one holding port 8080 and a Log
        ' folder under Folder.
        File.Delete(Path.Combine(Folder, "Ini.xml"))
        StopMonoService(StartMonoService(Folder, "8080"))
        Dim Written = New Global.WOLService.clXML().LoadXML(Path.Combine(Folder, "Ini.xml"))
        Assert.Equal("8080", Written.Mport)
        Assert.Equal(Path.Combine(Folder, "Log"), Written.Mlog)

        Service.Port = ServiceUnderTest.WriteIni(Folder)
        ' The second start uses a free port and the relative folder name "Log". The log asserted
        ' below lies under Folder, so the relative name resolves against the service's folder.
        Call New Global.WOLService.clXML().SaveXML(Path.Combine(Folder, "Ini.xml"), New Global.WOLService.clXML.Member(Service.Port.ToString, "Log"))
        Dim Host As Process = StartMonoService(Folder, Service.Port)
        Try
            ' Any answer with the refusal text shows the service is listening on the port read
            ' from Ini.xml.
            Assert.Contains("は処理できません", GetText("/x"))
        Finally
            StopMonoService(Host)
        End Try
        Dim LogText As String = File.ReadAllText(Path.Combine(Folder, "Log", Format(Now, "yyyyMM") & ".txt"))
        Assert.Contains("Save Ini.xml Port:8080", LogText)
        Assert.Contains("Load Ini.xml Port:" & Service.Port, LogText)
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub OnWakesOnePcAndAnswersErForAMissingOrBadMac()
        Service.StartOnFreePort()
        Using Pc As New WakeListener
            ' An answer reads "ok" or "er", then the MAC, port and IP, comma-separated and ending
            ' in CRLF. A missing MAC leaves its field empty.
            Assert.Equal("ok,001122334455," & Pc.Port & ",127.0.0.1" & vbCrLf, GetText("/On MAC=001122334455 Port=" & Pc.Port & " IP=127.0.0.1"))
            Pc.AssertMagicPacket()
            Assert.Equal("er,0011ZZ," & Pc.Port & ",127.0.0.1" & vbCrLf, GetText("/On MAC=0011ZZ Port=" & Pc.Port & " IP=127.0.0.1"))
            Assert.Equal("er,," & Pc.Port & ",127.0.0.1" & vbCrLf, GetText("/On Port=" & Pc.Port & " IP=127.0.0.1"))
            ' The two "er" requests must send no packet.
            Pc.AssertNothing()
        End Using
        Assert.Contains("On Er MAC=0011ZZ", LogText())
    End Sub

    <Fact>
    Public Sub ListWakesEachOnLineAndSaysWhenThereIsNone()
        Service.StartOnFreePort()
        Using Pc As New WakeListener
            ' The second line's MAC has non-hex characters, so only one magic packet arrives. The
            ' answer lists each line as OnOk or OnEr.
            File.WriteAllText(Path.Combine(Service.Root, "LISTtwo.txt"), "ON MAC=001122334455 PORT=" & Pc.Port & " IP=127.0.0.1" & vbCrLf & "ON MAC=XX1122334455 PORT=" & Pc.Port & " IP=127.0.0.1" & vbCrLf)
            Dim Answer As String = GetText("/LISTtwo.txt")
            Assert.Contains("OnOk MAC=001122334455 Port=" & Pc.Port & " IP=127.0.0.1<br>", Answer)
            Assert.Contains("OnEr MAC=XX1122334455 Port=" & Pc.Port & " IP=127.0.0.1<br>", Answer)
            Pc.AssertMagicPacket()
            Pc.AssertNothing()
        End Using
        ' A list file with no ON line is answered with "Nothing in " instead.
        File.WriteAllText(Path.Combine(Service.Root, "LISTnone.txt"), "nothing to wake" & vbCrLf)
        Assert.Contains("Nothing in ", GetText("/LISTnone.txt"))
    End Sub

    <Fact>
    Public Sub ServesTheFilesOfItsFolderOnly()
        Service.StartOnFreePort()
        File.WriteAllText(Path.Combine(Service.Root, "page.html"), "<p>page</p>")
        Assert.Equal("<p>page</p>", GetText("/page.html"))
        ' A request that fails, here on a locked file, ends only itself.
        Using Lock As New FileStream(Path.Combine(Service.Root, "page.html"), FileMode.Open, FileAccess.Read, FileShare.None)
            GetText("/page.html")
        End Using
        Assert.Equal("<p>page</p>", GetText("/page.html"))

        File.WriteAllText(Path.Combine(Service.Root, "..", "outside.txt"), "secret")
        ' A raw socket is used because WebClient's Uri would collapse "/../" before sending, and
        ' the escape attempt would never reach the service.
        Using Client As New TcpClient("127.0.0.1", Service.Port), Stream As NetworkStream = Client.GetStream()
            Dim Request As Byte() = Text.Encoding.ASCII.GetBytes("GET /../outside.txt HTTP/1.0" & vbCrLf & vbCrLf)
            Stream.Write(Request, 0, Request.Length)
            Dim Answer As String = New StreamReader(Stream, Text.Encoding.UTF8).ReadToEnd()
            Assert.DoesNotContain("secret", Answer)
            Assert.Contains("は処理できません", Answer)
        End Using
    End Sub

    <Fact>
    Public Sub AnswersThatAnyOtherRequestCantBeHandled()
        Service.StartOnFreePort()
        Assert.Equal("<meta charset=utf-8><html>リクエスト:/Off MAC=001122334455<br>は処理できません<br></html>", GetText("/Off MAC=001122334455"))
    End Sub

    <Fact>
    Public Sub StopLogsStopAndFreesThePort()
        Service.StartOnFreePort()
        Service.StopService()
        Assert.EndsWith("Stop" & vbCrLf, LogText())
        ' Start throws SocketException if the stopped service still held the port.
        Dim Again As New TcpListener(IPAddress.Any, Service.Port)
        Again.Start()
        Again.Stop()
    End Sub
End Class
