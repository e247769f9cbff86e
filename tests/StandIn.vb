''' <summary>
''' Starts the SQL Server stand-in in this process over a new database file, hands the session
''' values to the code as the host program does, and answers the modal windows that a screen opens.
''' </summary>
Public Module StandIn
    Public Sub Start()
        Dim Server As New SqlServer.TdsServer(0, IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString & ".db"))
        Language("Data Source=127.0.0.1," & Server.Port & ";User ID=sa;Password=sa", "ar-Sa")
    End Sub

    Public Sub Language(ByVal ConString As String, ByVal Lang As String)
        Call New ClsBasicData().Setvalues(ConString, "1", "1", "2024", Lang, "1")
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

    Public Sub AddEmployee(ByVal Code As String, ByVal NameA As String, ByVal NameE As String, ByVal ChType As Integer, ByVal Active As Integer)
        Sql("insert into EmployeesDetails (EmployeeCode, EmployeeNameA, EmployeeNameE, ChType, Active) values (@P0, @P1, @P2, @P3, @P4)", Code, NameA, NameE, ChType, Active)
    End Sub

    Public Function Find(Of T As Control)(ByVal Frm As Form, ByVal Name As String) As T
        Return Frm.Controls.Find(Name, True)(0)
    End Function

    ''' <summary>
    ''' Runs Action while a timer answers each modal window it opens: Answer, or else close it.
    ''' Gives the windows' captions in the order they opened.
    ''' </summary>
    Public Function Dialogs(ByVal Action As Action, Optional ByVal Answer As Action(Of Form) = Nothing) As List(Of String)
        Dim Captions As New List(Of String), Seen As New HashSet(Of Form)
        Dim Timer As New Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Frm.Modal AndAlso Frm.Visible AndAlso Seen.Add(Frm) Then
                                           Captions.Add(Frm.Text)
                                           If Answer Is Nothing Then Frm.Close() Else Answer(Frm)
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Try
            Action()
        Finally
            Timer.Dispose()
        End Try
        Return Captions
    End Function
End Module
