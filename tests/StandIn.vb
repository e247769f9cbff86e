''' <summary>
''' Starts the SQL Server stand-in once, in this process, over a new database file, and hands the
''' session values to the code as the host program does.
''' </summary>
Public Module StandIn
    Private Server As SqlServer.TdsServer

    Public Sub Start(Optional ByVal Language As String = "ar-Sa")
        If Server Is Nothing Then
            Server = New SqlServer.TdsServer(0, IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString & ".db"))
        End If
        Call New ClsBasicData().Setvalues("Data Source=127.0.0.1," & Server.Port & ";User ID=sa;Password=sa", "1", "1", "2024", Language, "1")
    End Sub

    ''' <summary>Runs Sql through SqlClient with Values as @P0, @P1, ... and gives the first value.</summary>
    Public Function Sql(ByVal Text As String, ByVal ParamArray Values() As Object) As Object
        Using Con As New SqlConnection(SqlConstring), Cmd As New SqlCommand(Text, Con)
            For i As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("@P" & i, Values(i))
            Next
            Con.Open()
            Return Cmd.ExecuteScalar()
        End Using
    End Function
End Module
