Imports System.IO
Imports Xunit

''' <summary>
''' RemoteOnOff's command line, run as a user does: the built RemoteOnOff.exe under Mono on
''' the X display, printing its result.
''' </summary>
Public Class CommandLineTests

    ''' <summary>
    ''' Runs the built exe under mono with Arguments appended, then returns all of its standard
    ''' output. Reading to the end before WaitForExit keeps a full output pipe from stalling the
    ''' child.
    ''' </summary>
    Private Shared Function Run(Arguments As String) As String
        ' The exe path is quoted so that a base folder containing spaces stays one argument; the
        ' temp folder is the working folder.
        Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RemoteOnOff.exe") & """ " & Arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8, .WorkingDirectory = Path.GetTempPath()}
        ' With a UTF-8 locale and UTF-8 decoding, the non-ASCII messages reach the assertions
        ' intact.
        Info.EnvironmentVariables("LANG") = "C.UTF-8"
        Using Program As Process = Process.Start(Info)
            Run = Program.StandardOutput.ReadToEnd()
            Program.WaitForExit()
        End Using
    End Function

    <Fact>
    Public Sub OnSendsTheMagicPacketToThePortAndAddressGivenAndNothingForABadMac()
        Using Pc As New WakeListener
            ' The message holds vbCrLf between its two lines, while the final vbLf is the
            ' console's line end under Mono.
            Assert.Equal("WOL OK : MAC=001122334455" & vbCrLf & "   IP=127.0.0.1 Port=" & Pc.Port & vbLf, Run("on 001122334455 " & Pc.Port & " 127.0.0.1"))
            Pc.AssertMagicPacket()
            ' G is not a hex digit, so this run prints the error line, and AssertNothing sees no
            ' packet within 500 ms.
            Assert.StartsWith("WOL エラー : MAC=0011223344GG", Run("on 0011223344GG " & Pc.Port & " 127.0.0.1"))
            Pc.AssertNothing()
        End Using
    End Sub

    <Fact>
    Public Sub OnWithPort0OrTextUsesTheDefaultPort2304()
        ' Listens on 2304 itself because both 0 and the non-numeric "port" fall back to that port;
        ' the test fails if 2304 is already taken.
        Using Pc As New WakeListener(2304)
            Assert.StartsWith("WOL OK : MAC=001122334455" & vbCrLf & "   IP=127.0.0.1 Port=2304", Run("on 001122334455 0 127.0.0.1"))
            Pc.AssertMagicPacket()
            Assert.StartsWith("WOL OK", Run("on 001122334455 port 127.0.0.1"))
            Pc.AssertMagicPacket()
        End Using
    End Sub

    <Fact>
    Public Sub OffPingsThenShutsDownForcedThroughWmi()
        ' With no option named, ForcedShutDown is used and reaches Win32Shutdown as Flags=5; the
        ' report masks the password as ****.
        Assert.Equal("WMI stand-in: Win32Shutdown 127.0.0.1 Flags=5" & vbLf & "ShutDown Option=ForcedShutDown OK" & vbCrLf & "   WS=\\127.0.0.1 User=user PW=****" & vbLf, Run("off '\\127.0.0.1' user pw"))
    End Sub

    <Fact>
    Public Sub OffStopsWhenThePcDoesNotAnswerThePing()
        ' Names under .invalid never resolve, so the ping fails and the shutdown stops before any
        ' WMI call.
        Dim Output As String = Run("off '\\no-such-pc.invalid' user pw")
        Assert.StartsWith("ShutDown Option=ForcedShutDown Ping no-such-pc.invalid失敗、ShutDown中止", Output)
        Assert.DoesNotContain("WMI stand-in", Output)
    End Sub

    <Fact>
    Public Sub OffTakesTheNamedOptionAndRefusesAnUnknownOne()
        ' REBOOT is accepted and reported as Reboot, with Flags=2, while restart is no option
        ' name, so only the option error line is printed.
        Dim Output As String = Run("off '\\127.0.0.1' user pw REBOOT")
        Assert.Contains("Win32Shutdown 127.0.0.1 Flags=2", Output)
        Assert.Contains("ShutDown Option=Reboot OK", Output)
        Assert.Equal("ShutDown Optionが間違っています。" & vbLf, Run("off '\\127.0.0.1' user pw restart"))
    End Sub
End Class
