Imports Mono.Data.Sqlite

' Linked into both programs' tests.
Friend Module Windmill

    ' A Windmill file made from stubs/windmill-schema.sql and stubs/windmill-sample.sql.
    Friend Function MakeWindmill(name As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        IO.File.Delete(file)
        Using cn As New SqliteConnection("Data Source=" & file & ";Version=3")
            cn.Open()
            For Each script As String In {"windmill-schema.sql", "windmill-sample.sql"}
                Using cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script)), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return file
    End Function

End Module
