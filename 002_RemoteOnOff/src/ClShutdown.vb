' Connects to a remote Windows machine's WMI namespace with the given account and calls
' Win32Shutdown on its operating system objects. Results come back as strings rather than
' exceptions: connect failure, connect-only success for Test, call failure, or "OK". The enum
' values double as Win32Shutdown flags, and two shared helpers convert between option names and
' enum values.
Imports System.Management

Public Class ClShutdown
    Public Function ShutDown(TargetWs As String, user As String, pw As String,
                             Optional Opt As ShutDownOption = ShutDownOption.ForcedShutDown) As String

        Dim connOptions As ConnectionOptions = New ConnectionOptions() ' Connection to remote machine
        ' Enabling privileges lets the call use rights held by the account, which Win32Shutdown
        ' relies on.
        connOptions.Impersonation = ImpersonationLevel.Impersonate
        connOptions.EnablePrivileges = True
        connOptions.Username = user
        connOptions.Password = pw

        Dim scope As ManagementScope
        Try
            ' The namespace is appended to TargetWs as given, so "\\pc01" yields the path
            ' "\\pc01\ROOT\CIMV2".
            scope = New ManagementScope((TargetWs & "\ROOT\CIMV2"), connOptions)
            scope.Connect()
        Catch ex As Exception
            Return "接続失敗"
        End Try

        ' Test returns right after a successful connect, before any query, so nothing on the
        ' target is changed.
        If Opt = ShutDownOption.Test Then Return "接続 OK"

        Dim query As ObjectQuery = New ObjectQuery("select * from Win32_OperatingSystem")
        Dim searchProcedure As ManagementObjectSearcher = New ManagementObjectSearcher(scope, query)
        ' Exec ShutDown method
        Try
            'Get Win32_OperatingSystem object
            Dim queryCollection As ManagementObjectCollection = searchProcedure.Get()
            For Each outPutObject As ManagementObject In queryCollection
                Dim inPar = outPutObject.GetMethodParameters("Win32Shutdown")
                ' The enum value is sent directly as the flags, so ForcedReboot &H6 is force 4
                ' plus reboot 2, and ForcedPowerOff &HC is force 4 plus power-off 8.
                inPar("Flags") = Opt
                inPar("Reserved") = 0 ' Reserved and irrelevant
                ' The result is not inspected, so "OK" means only that no exception was thrown.
                outPutObject.InvokeMethod("Win32Shutdown", inPar, Nothing)
                outPutObject.Dispose()
                ' ShutDown With options :
                '0 = Logoff
                '1 = Shutdown
                '2 = Reboot
                '4 = Forced Logoff
                '5 = Forced Shutdown
                '6 = Forced Reboot
                '8 = PowerOff
                '12 = Forced PowerOff
            Next
            searchProcedure.Dispose()
        Catch ex As Exception
            Return "失敗"
        End Try
        Return "OK"
    End Function

    ''' <summary>
    ''' Matching is case-insensitive, so "Reboot" and "REBOOT" both map to Reboot. Unrecognised or
    ''' empty text maps to Null instead of raising an exception.
    ''' </summary>
    Public Shared Function TxToShutDownOption(Tx As String) As ShutDownOption
        Select Case LCase(Tx)
            Case "logoff"
                Return ShutDownOption.LogOff
            Case "shutdown"
                Return ShutDownOption.ShutDown
            Case "reboot"
                Return ShutDownOption.Reboot
            Case "poweroff"
                Return ShutDownOption.PowerOff
            Case "forcedlogoff"
                Return ShutDownOption.ForcedLogOff
            Case "forcedshutdown"
                Return ShutDownOption.ForcedShutDown
            Case "forcedreboot"
                Return ShutDownOption.ForcedReboot
            Case "forcedpoweroff"
                Return ShutDownOption.ForcedPowerOff
            Case "test"
                Return ShutDownOption.Test
            Case Else
                Return ShutDownOption.Null
        End Select

    End Function

    Public Enum ShutDownOption
        LogOff = &H0
        ShutDown = &H1
        Reboot = &H2
        PowerOff = &H8
        ForcedLogOff = &H4
        ForcedShutDown = &H5
        ForcedReboot = &H6
        ForcedPowerOff = &HC
        Test = &H100
        Null = &H101
    End Enum

    ''' <summary>
    ''' Returns names that TxToShutDownOption accepts back after lowercasing. Test and Null fall
    ''' through to the empty string.
    ''' </summary>
    Public Shared Function ShutdownOptionToTx(SDOpt As ShutDownOption) As String
        Select Case SDOpt
            Case ShutDownOption.LogOff : Return "LogOff"
            Case ShutDownOption.ShutDown : Return "ShutDown"
            Case ShutDownOption.Reboot : Return "Reboot"
            Case ShutDownOption.PowerOff : Return "PowerOff"
            Case ShutDownOption.ForcedLogOff : Return "ForcedLogOff"
            Case ShutDownOption.ForcedShutDown : Return "ForcedShutDown"
            Case ShutDownOption.ForcedReboot : Return "ForcedReboot"
            Case ShutDownOption.ForcedPowerOff : Return "ForcedPowerOff"
            Case Else : Return ""
        End Select
    End Function

End Class
