Public Class ClsClasses

    Public Function GetApplicationName() As String
        Return AppDomain.CurrentDomain.FriendlyName
    End Function

    ''' <summary>Keeps a value for the current user under the application's name.</summary>
    Public Sub SetCommCurrentUserVar(ByVal App As String, ByVal Key As String, ByVal Value As String)
        SaveSetting(App, "Settings", Key, Value)
    End Sub

    Public Function GetRegValue(ByVal App As String, ByVal Key As String) As String
        Return GetSetting(App, "Settings", Key, "")
    End Function

    ''' <summary>The value of Field in the first row of Table, as a string.</summary>
    Public Function GetEnter2(ByVal Table As String, ByVal Field As String) As String
        Return Convert.ToString(Execute("select " & Field & " from " & Table))
    End Function

    ''' <summary>"H" gives the date in the Hijri (Umm al-Qura) calendar, any other type the Gregorian one.</summary>
    Public Function GetDate(ByVal D As Date, ByVal DateType As String) As String
        If DateType <> "H" Then Return D.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        Dim Hijri As New UmAlQuraCalendar
        Return Hijri.GetYear(D) & "/" & Hijri.GetMonth(D).ToString("00") & "/" & Hijri.GetDayOfMonth(D).ToString("00")
    End Function

    ''' <summary>
    ''' Stores one attendance record, unless the employee already has one at that date and time:
    ''' a device hands back its whole log at every read.
    ''' </summary>
    Public Sub SAVERECORD(ByVal EmployeeCode As String, ByVal DateInsert As String, ByVal TimeInsert As String, ByVal DeveID As String)
        Execute("insert into AutoAttendance (EmployeeCode, DateInsert, TimeInsert, DeveID) select @P0, @P1, @P2, @P3 " &
                "where not exists (select EmployeeCode from AutoAttendance where EmployeeCode=@P0 and DateInsert=@P1 and TimeInsert=@P2)",
                EmployeeCode, DateInsert, TimeInsert, DeveID)
    End Sub

    ''' <summary>The text of a message from MessagesHR, Arabic when currentLanguage is "ar-Sa", else English.</summary>
    Public Function GetMsg(ByVal MsgName As String) As String
        Return Convert.ToString(Execute("select " & If(currentLanguage = "ar-Sa", "MsgA", "MsgE") & " from MessagesHR where MsgName=@P0", MsgName))
    End Function

    ''' <summary>Runs Sql with Values as @P0, @P1, ... and gives the first column of the first row.</summary>
    Private Function Execute(ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
        Using Con As New SqlConnection(SqlConstring), Cmd As New SqlCommand(Sql, Con)
            For i As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("@P" & i, Values(i))
            Next
            Con.Open()
            Return Cmd.ExecuteScalar()
        End Using
    End Function
End Class
