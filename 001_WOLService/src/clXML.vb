''' <summary>
''' Reads and writes the service settings file Ini.xml.
''' </summary>
Public Class clXML

    Public Class Member
        Public Mport As String
        Public Mlog As String

        Public Sub New(port As String, logFolder As String)
            Mport = port
            Mlog = logFolder
        End Sub
    End Class

    ''' <summary>
    ''' Reads the Port and Log child elements of the root; if either is missing, Element returns
    ''' Nothing and reading its Value throws.
    ''' </summary>
    Public Function LoadXML(path As String) As Member
        Dim Ini As XElement = XElement.Load(path)
        Return New Member(Ini.Element("Port").Value, Ini.Element("Log").Value)
    End Function

    ''' <summary>
    ''' Writes the root Ini with Port and then Log, the shape that LoadXML reads back, and replaces
    ''' any file already at path.
    ''' </summary>
    Public Sub SaveXML(path As String, mem As Member)
        Dim Ini As New XElement("Ini", New XElement("Port", mem.Mport), New XElement("Log", mem.Mlog))
        Ini.Save(path)
    End Sub
End Class
