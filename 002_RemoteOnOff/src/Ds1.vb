''' <summary>
''' Settings of RemoteOnOff, one row a setting in table Dt1 (name, value), kept in Ini.xml.
''' </summary>
Public Class Ds1
    Inherits DataSet

    Public ReadOnly Property Dt1 As New DataTable("Dt1")

    Public Sub New()
        DataSetName = "Ds1"
        Dt1.Columns.Add("name", GetType(String))
        Dt1.Columns.Add("value", GetType(String))
        Tables.Add(Dt1)
    End Sub
End Class
