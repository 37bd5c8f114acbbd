' Stand-in for ADOX.Catalog, the COM library of Windows that creates a Jet database file. Here the
' database is an SQLite file (Mono.Data.Sqlite), the format the System.Data.OleDb stand-in in this
' folder opens.
Namespace ADOX

    Public Class Catalog

        ''' <summary>
        ''' Makes a new, empty database file at the Data Source of the connection string. An existing
        ''' file is refused, as Jet does.
        ''' </summary>
        Public Function Create(ByVal strConnect As String) As Object
            Dim strFile As String = JetFile.DataSourceOf(strConnect)
            If System.IO.File.Exists(strFile) Then
                Throw New System.IO.IOException("Databasen finns redan: " & strFile)
            End If
            Mono.Data.Sqlite.SqliteConnection.CreateFile(strFile)
            Return Nothing
        End Function

    End Class
End Namespace
