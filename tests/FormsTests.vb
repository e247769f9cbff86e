''' <summary>
''' Drives the forms through controls looked up by name with Find. Each test calls StandIn.Start,
''' seeds rows with AddEmployee or Sql, shows a form, sets its controls and then checks grid
''' contents, stored rows or the strings Dialogs returns for an action. The search tests cover
''' listing, filtering, and handing a chosen code over through EmployeeCodeR and EmpS. The
''' attendance tests point ZKEM_DEVICES at a temporary folder of device files and check the grid and
''' AutoAttendance. The last test checks which menu items a rights string enables.
''' </summary>
Public Class SearchEmployeesTests
    Private Function Codes(ByVal Frm As Form) As String
        ' Joins the EmployeeCode cells in display order, so the expected strings check the row
        ' order as well.
        Return String.Join(",", Find(Of DataGridView)(Frm, "DataGridView1").Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("EmployeeCode").Value.ToString))
    End Function

    <Fact>
    Public Sub ListsActiveEmployeesByCodeAndFiltersOnTheChosenField()
        StandIn.Start()
        AddEmployee("10", "أحمد علي", "Ahmed Ali", 1, 0)
        AddEmployee("2", "سارة محمد", "Sara Mohammed", 0, 0)
        AddEmployee("3", "خالد سعد", "Khalid Saad", 1, 1)
        Dim Frm As New FrmSearchEmployees
        Frm.Show()
        ' "2,10" rather than "10,2" means the codes are expected in numeric order, since text
        ' order would put "10" first; employee 3, the only one added with a final 1, is expected
        ' to be left out.
        Assert.Equal("2,10", Codes(Frm))
        Find(Of ComboBox)(Frm, "CmbSearch").SelectedIndex = 2
        ' The lower-case "sara" is expected to match "Sara Mohammed", so the search ignores case.
        Find(Of TextBox)(Frm, "TxtSearch").Text = "sara"
        Assert.Equal("2", Codes(Frm))
        Find(Of ComboBox)(Frm, "CmbSearch").SelectedIndex = 3
        Find(Of TextBox)(Frm, "TxtSearch").Text = "x"
        Assert.Equal("10", Codes(Frm))
        Frm.Close()
    End Sub

    <Fact>
    Public Sub ShowEmpNoOpensTheEmployeeOrLeavesTheCodeForTheCaller()
        StandIn.Start()
        AddEmployee("10", "أحمد علي", "Ahmed Ali", 1, 0)
        AddEmployee("2", "سارة محمد", "Sara Mohammed", 0, 0)
        Dim Main As New Form With {.IsMdiContainer = True}
        Main.Show()
        Dim Frm As New FrmSearchEmployees With {.MdiParent = Main}
        Frm.Show()
        Dim Grid As DataGridView = Find(Of DataGridView)(Frm, "DataGridView1")
        ' Row 1 is code 10, because the list runs 2, 10; the FrmEmployee this opens must show that
        ' employee's Arabic name.
        Grid.CurrentCell = Grid.Rows(1).Cells(0)
        Frm.ShowEmpNo()
        Assert.True(Frm.IsDisposed)
        Dim Emp As FrmEmployee = Main.MdiChildren.OfType(Of FrmEmployee).Single()
        Assert.Equal("أحمد علي", Find(Of TextBox)(Emp, "TxtEmployeeNameA").Text)

        ' With EmpS set, ShowEmpNo must only leave the first row's code (2) in EmployeeCodeR,
        ' clear EmpS and open no second FrmEmployee.
        EmpS = "1"
        Frm = New FrmSearchEmployees With {.MdiParent = Main}
        Frm.Show()
        Frm.ShowEmpNo()
        Assert.True(Frm.IsDisposed)
        Assert.Equal("2", EmployeeCodeR)
        Assert.Equal("", EmpS)
        Assert.Single(Main.MdiChildren.OfType(Of FrmEmployee))
        Main.Close()
    End Sub

    <Fact>
    Public Sub FlipflopMirrorsTheChildrenOfEachGroupBox()
        StandIn.Start()
        Dim Frm As New FrmSearchEmployees
        Dim Box As New GroupBox With {.Width = 300}
        Dim Child As New Button With {.Left = 20, .Width = 80}
        Box.Controls.Add(Child)
        Frm.Controls.Add(Box)
        Frm.flipflop()
        ' Mirrored inside the 300-wide box: 300 − 20 − 80 = 200.
        Assert.Equal(200, Child.Left)
    End Sub
End Class

Public Class AttendanceNotesTests
    ''' <summary>
    ''' Built once for the class under a new GUID name, so no file from another run shows up; the
    ''' tests put log files and "&lt;IP&gt;.txt" device files here.
    ''' </summary>
    Private Shared ReadOnly Devices As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString)).FullName

    Private Function Open(Optional ByVal TypeCalendarNo As Integer = 0) As FrmAttendanceNotes
        StandIn.Start()
        AddEmployee("10", "أحمد علي", "Ahmed Ali", 1, 0)
        Sql("update SettingSystemHR set TypeCalendarNo=@P0", TypeCalendarNo)
        Environment.SetEnvironmentVariable("ZKEM_DEVICES", Devices)
        Dim Frm As New FrmAttendanceNotes
        Frm.Show()
        Find(Of DateTimePicker)(Frm, "DtOrderFrom").Value = #12/1/2026#
        Find(Of DateTimePicker)(Frm, "DtOrderTo").Value = #12/31/2026#
        Return Frm
    End Function

    Private Function Rows(ByVal Frm As Form) As String
        Return String.Join(";", Find(Of DataGridView)(Frm, "DataGridView1").Rows.Cast(Of DataGridViewRow).Select(
            Function(R) String.Join(",", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) C.Value))))
    End Function

    <Fact>
    Public Sub ReadFileSqlShowsAndStoresTheRowsInTheRange()
        Dim Frm As FrmAttendanceNotes = Open()
        Dim File As String = IO.Path.Combine(Devices, "log.txt")
        ' The November line falls outside the December range and the blank line is skipped; code
        ' 77, which has no employee row and a doubled space, is still shown and stored, so two
        ' rows reach AutoAttendance.
        IO.File.WriteAllLines(File, {"10 2026/12/05 08:00:00 1", "77  2026/12/06 09:30:00 2", "10 2026/11/30 08:00:00 1", ""})
        Find(Of Label)(Frm, "TxtPath").Text = File
        Assert.Equal({"نقل البيانات"}, Dialogs(Sub() Frm.ReadFileSql()))
        Assert.Equal("10,أحمد علي,2026/12/05,08:00:00,تحضير ناجح,1;77,موظف غير معرف في النظام,2026/12/06,09:30:00,تحضير ناجح,2", Rows(Frm))
        Assert.Equal(2, CInt(Sql("select count(*) from AutoAttendance")))
        Frm.Close()
    End Sub

    <Fact>
    Public Sub ReadsTheDeviceLogWithinTheRange()
        Dim Frm As FrmAttendanceNotes = Open()
        IO.File.WriteAllLines(IO.Path.Combine(Devices, "127.0.0.1.txt"), {"10 2026/12/05 08:00:00 0", "10 2026/12/05 16:30:00 1", "10 2026/11/05 08:00:00 0"})
        Find(Of TextBox)(Frm, "TxtIPAddress").Text = "127.0.0.1"
        ' A successful device read is expected to raise no dialog, unlike a file read.
        Assert.Empty(Dialogs(Sub() Find(Of Button)(Frm, "BtnReadItem").PerformClick()))
        Assert.Equal("10,أحمد علي,2026/12/05,08:00:00,حضور,1;10,أحمد علي,2026/12/05,16:30:00,إنصراف,1", Rows(Frm))
        Assert.Equal(2, CInt(Sql("select count(*) from ViewAutoAttendance where EmployeeNameA=@P0", "أحمد علي")))
        Dim File As String = IO.Path.Combine(Devices, "log2.txt")
        IO.File.WriteAllLines(File, {"10 2026/12/07 08:00:00 1"})
        Find(Of Label)(Frm, "TxtPath").Text = File
        Assert.Equal({"نقل البيانات"}, Dialogs(Sub() Frm.ReadFileSql()))
        ' Only the new record is expected, so each read replaces the grid's rows instead of adding
        ' to them.
        Assert.Equal("10,أحمد علي,2026/12/07,08:00:00,تحضير ناجح,1", Rows(Frm))
        Frm.Close()
        Frm = New FrmAttendanceNotes
        Frm.Show()
        ' A fresh form is expected to show the last IP read, so the address outlives the form.
        Assert.Equal("127.0.0.1", Find(Of TextBox)(Frm, "TxtIPAddress").Text)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub TheHijriSettingFiltersAndStoresTheDeviceLogInHijriDates()
        ' Saved so that the Finally block can restore it; later tests would otherwise run under
        ' the culture the read leaves behind.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim Frm As FrmAttendanceNotes = Open(1)
        ' Under Mono a picker's text follows the thread's culture, which the read sets to ar-EG:
        ' these give the Hijri range that the pickers of a Hijri desktop show.
        Find(Of DateTimePicker)(Frm, "DtOrderFrom").CustomFormat = "'1448/06/01'"
        Find(Of DateTimePicker)(Frm, "DtOrderTo").CustomFormat = "'1448/06/30'"
        IO.File.WriteAllLines(IO.Path.Combine(Devices, "127.0.0.4.txt"), {"10 2026/12/05 08:00:00 0"})
        Find(Of TextBox)(Frm, "TxtIPAddress").Text = "127.0.0.4"
        Try
            Find(Of Button)(Frm, "BtnReadItem").PerformClick()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        ' The Gregorian 2026/12/05 record is expected to be shown and stored as the Hijri
        ' 1448/06/25.
        Assert.Equal("10,أحمد علي,1448/06/25,08:00:00,حضور,1", Rows(Frm))
        Assert.Equal("1448/06/25", Sql("select DateInsert from AutoAttendance"))
        Frm.Close()
    End Sub

    <Fact>
    Public Sub AnEmptyIPNoDeviceOrNoRecordGiveTheirMessages()
        Dim Frm As FrmAttendanceNotes = Open()
        Dim Read As Action = Sub() Find(Of Button)(Frm, "BtnReadItem").PerformClick()
        Find(Of TextBox)(Frm, "TxtIPAddress").Text = " "
        ' A blank IP made of one space counts as empty.
        Assert.Equal({"IP Address"}, Dialogs(Read))
        Find(Of TextBox)(Frm, "TxtIPAddress").Text = "127.0.0.2"
        Assert.Equal({"Error", "Error"}, Dialogs(Read))
        IO.File.WriteAllText(IO.Path.Combine(Devices, "127.0.0.3.txt"), "")
        Find(Of TextBox)(Frm, "TxtIPAddress").Text = "127.0.0.3"
        ' An empty device file gives the transfer message alone, without the two error messages
        ' that a missing file gives.
        Assert.Equal({"نقل البيانات"}, Dialogs(Read))
        Frm.Close()
    End Sub

    <Fact>
    Public Sub TheDevicesWindowHandsBackTheChosenDevice()
        Dim Frm As FrmAttendanceNotes = Open()
        Sql("insert into FingerprintDevices (DeviceNo, AddressIP) values (1, @P0)", "127.0.0.1")
        Sql("insert into FingerprintDevices (DeviceNo, AddressIP) values (2, @P0)", "127.0.0.5")
        ' The second action works on the devices dialog once it is open: it picks row 1, which is
        ' device 2 in DeviceNo order, and ChooseDevice closes the dialog.
        Dialogs(Sub() Find(Of Button)(Frm, "BtnBrowseIP").PerformClick(),
                Sub(Devices)
                    Dim Grid As DataGridView = Find(Of DataGridView)(Devices, "DataGridView1")
                    Grid.CurrentCell = Grid.Rows(1).Cells(0)
                    CType(Devices, FrmFingerprintDevices).ChooseDevice()
                End Sub)
        Assert.Equal("127.0.0.5", Find(Of TextBox)(Frm, "TxtIPAddress").Text)
        Assert.Equal("2", Find(Of ComboBox)(Frm, "CmbDeveic").Text)
        Frm.Close()
    End Sub
End Class

Public Class StartTests
    <Fact>
    Public Sub TheMenuOpensOnlyTheScreensThatTheRightsGrant()
        StandIn.Start()
        ' Only position 40 (39 zeros, then "1") is granted, so only the search item is expected to
        ' be enabled; by the position rule in PermissionsTests, its right is number 40.
        Dim Main As New Start.FrmMain(New String("0"c, 39) & "1" & New String("0"c, 20))
        Main.Show()
        Dim Items As ToolStripItemCollection = Main.MainMenuStrip.Items
        Assert.Equal({True, False, False}, Items.Cast(Of ToolStripItem).Select(Function(Item) Item.Enabled))
        Items(0).PerformClick()
        Assert.IsType(Of FrmSearchEmployees)(Main.MdiChildren.Single())
        Main.Close()
    End Sub
End Class
