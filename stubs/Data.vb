' Stand-in for the forms framework's MicroFour.StrataFrame.Data part (see README.md): it keeps the
' required data sources by key and opens no database.
Namespace MicroFour.StrataFrame.Data

    Public Enum DataSourceTypeOptions
        SqlServer
    End Enum

    Public NotInheritable Class ConnectionManager

        Public Shared ApplicationKey As String
        Public Shared ApplicationDefaultTitle As String
        Public Shared ApplicationDefaultDescription As String

        ' Database name by data source key: the required ones, and those that SetConnections has set.
        Private Shared ReadOnly _Required As New Dictionary(Of String, String)
        Public Shared ReadOnly DataSources As New Dictionary(Of String, String)

        Public Shared Sub AddRequiredDataSourceItem(ByVal key As String, ByVal title As String, ByVal type As DataSourceTypeOptions, ByVal database As String, ByVal description As String)
            _Required(key) = database
        End Sub

        Public Shared Sub SetConnections()
            For Each item As KeyValuePair(Of String, String) In _Required
                DataSources(item.Key) = item.Value
            Next
        End Sub

    End Class

End Namespace
