' Stand-in for WMI (System.Management) on a remote Windows PC, which these machines lack.
' It has only what ClShutdown calls: Connect resolves the machine name, and Win32Shutdown shuts
' nothing down but writes one line naming the machine and the Flags it was given.

Public Enum ImpersonationLevel
    Impersonate
End Enum

Public Class ConnectionOptions
    Public Property Impersonation As ImpersonationLevel
    Public Property EnablePrivileges As Boolean
    Public Property Username As String
    Public Property Password As String
End Class

Public Class ManagementScope
    Friend ReadOnly MachineName As String

    ''' <summary>
    ''' Path is \\name\ROOT\CIMV2; without the leading \\ it names this machine.
    ''' </summary>
    Public Sub New(path As String, options As ConnectionOptions)
        MachineName = If(path.StartsWith("\\"), path.Substring(2).Split("\"c)(0), "localhost")
    End Sub

    ''' <summary>
    ''' Throws when the machine name can't be resolved.
    ''' </summary>
    Public Sub Connect()
        Net.Dns.GetHostAddresses(MachineName)
    End Sub
End Class

Public Class ObjectQuery
    Public Sub New(query As String)
    End Sub
End Class

Public Class ManagementObjectSearcher
    Implements IDisposable
    Private ReadOnly mScope As ManagementScope

    Public Sub New(scope As ManagementScope, query As ObjectQuery)
        mScope = scope
    End Sub

    ''' <summary>
    ''' Yields the one operating-system object of the machine.
    ''' </summary>
    Public Function [Get]() As ManagementObjectCollection
        mScope.Connect()
        Return New ManagementObjectCollection From {New ManagementObject(mScope.MachineName)}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ManagementObjectCollection
    Inherits ObjectModel.Collection(Of ManagementObject)
End Class

Public Class ManagementBaseObject
    Private ReadOnly mProperties As New Dictionary(Of String, Object)

    Default Public Property Item(propertyName As String) As Object
        Get
            Return mProperties(propertyName)
        End Get
        Set(value As Object)
            mProperties(propertyName) = value
        End Set
    End Property
End Class

Public Class ManagementObject
    Inherits ManagementBaseObject
    Implements IDisposable
    Private ReadOnly mMachineName As String

    Friend Sub New(machineName As String)
        mMachineName = machineName
    End Sub

    Public Function GetMethodParameters(methodName As String) As ManagementBaseObject
        Return New ManagementBaseObject
    End Function

    Public Function InvokeMethod(methodName As String, inParameters As ManagementBaseObject, options As Object) As ManagementBaseObject
        Console.WriteLine("WMI stand-in: " & methodName & " " & mMachineName & " Flags=" & CInt(inParameters("Flags")))
        Return New ManagementBaseObject
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
