''' <summary>
''' Tests ClsClasses and ClsPermissions against a fresh SQL Server database that StandIn.Start opens
''' in this process for each test, so no test sees another's rows or session language. They check a
''' single-field read, that repeated attendance records are stored once, that message and tree texts
''' follow the session language, and that a failing query surfaces as SqlException.
''' </summary>
Public Class ClassesOnTheStandInTests
    <Fact>
    Public Sub GetEnter2ReadsTheFirstRowsField()
        StandIn.Start()
        Assert.Equal("0", New ClsClasses().GetEnter2("SettingSystemHR", "TypeCalendarNo"))
    End Sub

    <Fact>
    Public Sub SaveRecordStoresARecordOnce()
        StandIn.Start()
        Dim Cls As New ClsClasses
        Cls.SAVERECORD("9001", "2024/03/05", "08:07:09", "1")
        ' This exactly repeats the previous record, and the count below expects it to be stored
        ' only once, while the later time adds a second row.
        Cls.SAVERECORD("9001", "2024/03/05", "08:07:09", "1")
        Cls.SAVERECORD("9001", "2024/03/05", "16:00:00", "1")
        Assert.Equal(2, CInt(Sql("select count(*) from ViewAutoAttendance where EmployeeCode=@P0", "9001")))
    End Sub

    <Fact>
    Public Sub GetMsgGivesTheTextInTheSessionLanguage()
        StandIn.Start()
        Assert.Equal("نقل البيانات", New ClsClasses().GetMsg("HeaderRepN"))
        ' Language reruns Setvalues on the same connection and changes only the session language,
        ' here to English.
        Language(SqlConstring, "en-Us")
        Assert.Equal("Data transfer", New ClsClasses().GetMsg("HeaderRepN"))
    End Sub

    <Fact>
    Public Sub AFailingQueryRaisesSqlException()
        StandIn.Start()
        Assert.Throws(Of SqlException)(Function() New ClsPermissions().AllPermissionsList(""))
    End Sub
End Class

Public Class PermissionsTreeTests
    <Fact>
    Public Sub BuildTheTreeShowsEachLevelInTheSessionLanguage()
        StandIn.Start()
        Sql("insert into PermissionsListHR (PermissionsCode, PerName, Eng, PerParent) values (@P0, @P1, @P2, @P3)", 55, "الحضور الآلي", "Automatic attendance", 4)
        Assert.Equal(1, New ClsPermissions().AllPermissionsList("PerParent=4").Tables(0).Rows.Count)
        Dim Tree As New TreeView
        Call New ClsPermissions().BuildTheTree(Tree)
        ' Nodes are keyed "Node" plus the permission code, with Node0 as the root.
        Dim Root As TreeNode = Tree.Nodes("Node0")
        Assert.Equal("قائمة الصلاحيات", Root.Text)
        Assert.Equal(10, Root.Nodes.Count)
        Assert.Equal("الحضور الآلي", Root.Nodes("Node4").Nodes("Node55").Text)
        Language(SqlConstring, "en-Us")
        Tree = New TreeView
        Call New ClsPermissions().BuildTheTree(Tree)
        Assert.Equal("Permissions List", Tree.Nodes("Node0").Text)
        Assert.Equal("Attendance", Tree.Nodes("Node0").Nodes("Node4").Text)
        Assert.Equal("Automatic attendance", Tree.Nodes("Node0").Nodes("Node4").Nodes("Node55").Text)
    End Sub
End Class
