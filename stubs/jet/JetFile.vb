' Part of the stand-in for the Jet database engine (see ADOX.vb and OleDb*.vb in this folder): reads
' the database file out of a Jet connection string.
Friend Module JetFile

    ''' <summary>
    ''' The file after "Data Source=" (either spelling), up to the next ";" or the end.
    ''' </summary>
    Friend Function DataSourceOf(ByVal strConnect As String) As String
        For Each strPart As String In strConnect.Split(";"c)
            Dim i As Integer = strPart.IndexOf("="c)
            If i > 0 AndAlso String.Equals(strPart.Substring(0, i).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                Return strPart.Substring(i + 1).Trim()
            End If
        Next
        Return ""
    End Function

End Module
