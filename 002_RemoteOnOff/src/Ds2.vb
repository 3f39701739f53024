''' <summary>
''' The grid's list of PCs, one row a PC in table Dt2, kept in GridData.xml.
''' </summary>
Public Class Ds2
    Inherits DataSet

    ''' <summary>
    ''' The table is created with the data set and added in New, so every Ds2 holds this typed Dt2.
    ''' </summary>
    Public ReadOnly Property Dt2 As New Dt2DataTable

    Public Sub New()
        DataSetName = "Ds2"
        Tables.Add(Dt2)
    End Sub

    Public Class Dt2DataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Dt2")
            ' Nine string columns in this order; Rows.Add with a list of values fills them by
            ' position, so callers pass Tx first and SDopt last.
            For Each Name As String In {"Tx", "WS", "IP", "User", "PW", "MAC", "BCIP", "BCPort", "SDopt"}
                Columns.Add(Name, GetType(String))
            Next
        End Sub

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder below makes each row of this table a Dt2Row.
        ''' </summary>
        Public Function NewDt2Row() As Dt2Row
            Return CType(NewRow(), Dt2Row)
        End Function

        ''' <summary>
        ''' DataTable calls this override whenever it builds a row, so rows added through Rows.Add
        ''' or read from XML come out as Dt2Row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New Dt2Row(builder)
        End Function
    End Class

    Public Class Dt2Row
        Inherits DataRow

        ''' <summary>
        ''' Friend, so outside code gets rows only from the table, never by constructing them.
        ''' </summary>
        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each setter writes the column of the same name; there are no getters, so values are read
        ''' back through the row's indexer by column name.
        ''' </summary>
        Public WriteOnly Property WS As String
            Set(value As String)
                Me("WS") = value
            End Set
        End Property

        Public WriteOnly Property IP As String
            Set(value As String)
                Me("IP") = value
            End Set
        End Property

        Public WriteOnly Property User As String
            Set(value As String)
                Me("User") = value
            End Set
        End Property

        Public WriteOnly Property PW As String
            Set(value As String)
                Me("PW") = value
            End Set
        End Property

        Public WriteOnly Property MAC As String
            Set(value As String)
                Me("MAC") = value
            End Set
        End Property

        Public WriteOnly Property BCIP As String
            Set(value As String)
                Me("BCIP") = value
            End Set
        End Property

        Public WriteOnly Property BCPort As String
            Set(value As String)
                Me("BCPort") = value
            End Set
        End Property

        Public WriteOnly Property SDopt As String
            Set(value As String)
                Me("SDopt") = value
            End Set
        End Property
    End Class
End Class
