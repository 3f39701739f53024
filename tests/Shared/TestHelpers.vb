Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' WOLService run in this process through its own OnStart and OnStop, on a free port that
''' Ini.xml beside the service names.
''' </summary>
Public Class ServiceUnderTest
    Inherits Global.WOLService.WOLService
    Public ReadOnly Root As String = AppDomain.CurrentDomain.BaseDirectory
    Public Port As Integer

    ''' <summary>
    ''' Writes Ini.xml into Folder with a free port and the log folder Log, and returns the port.
    ''' </summary>
    Public Shared Function WriteIni(Folder As String) As Integer
        Dim Probe As New TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        WriteIni = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
        Call New Global.WOLService.clXML().SaveXML(IO.Path.Combine(Folder, "Ini.xml"), New Global.WOLService.clXML.Member(WriteIni.ToString, IO.Path.Combine(Folder, "Log")))
    End Function

    Public Sub StartOnFreePort()
        Port = WriteIni(Root)
        StartService()
    End Sub

    Public Sub StartService()
        OnStart(Nothing)
    End Sub

    Public Sub StopService()
        OnStop()
    End Sub
End Class

''' <summary>
''' Stands for the PC to wake: a UDP listener on 127.0.0.1 that checks the packets it gets.
''' </summary>
Public Class WakeListener
    Implements IDisposable
    Private ReadOnly Udp As UdpClient

    Public Sub New(Optional udpPort As Integer = 0)
        Udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, udpPort))
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Udp.Client.LocalEndPoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>
    ''' The magic packet for MAC 001122334455: 6 x FF, then the MAC 16 times.
    ''' </summary>
    Public Sub AssertMagicPacket()
        Dim Mac As Byte() = {&H0, &H11, &H22, &H33, &H44, &H55}
        Dim From As IPEndPoint = Nothing
        Udp.Client.ReceiveTimeout = 10000
        Dim Packet As Byte() = Udp.Receive(From)
        Assert.Equal(102, Packet.Length)
        For i = 0 To 101
            Assert.Equal(If(i < 6, CByte(&HFF), Mac((i - 6) Mod 6)), Packet(i))
        Next
    End Sub

    Public Sub AssertNothing()
        Dim From As IPEndPoint = Nothing
        Udp.Client.ReceiveTimeout = 500
        Assert.Throws(Of SocketException)(Function() Udp.Receive(From))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Udp.Close()
    End Sub
End Class
