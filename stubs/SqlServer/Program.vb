' Starts the SQL Server stand-in: SqlServer.exe PORT DATABASE-FILE [SCRIPT.sql ...]
Module Program
    Sub Main(ByVal Args() As String)
        Dim Server As New TdsServer(CInt(Args(0)), Args(1), Args.Skip(2).ToArray())
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & Server.Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
