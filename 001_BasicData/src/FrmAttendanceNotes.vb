' Imports attendance punches into the HR database from either a networked fingerprint terminal,
' through the zkemkeeper COM object, or a whitespace-separated text file. Both paths first fill
' Tb1 with employees so that each punch can be given a name. They keep only punches whose
' formatted date falls between the texts of the two date pickers, show them in DataGridView1 and
' store each one with Clsmain.SAVERECORD as it is read. The device path needs BtnReadItem_Click to
' connect first, which sets bIsConnected and iMachineNumber for GetDate to use. TypeCalendarNo,
' read when the form loads, decides which calendar dates use and whether the thread culture is
' switched during a read.
Imports System.Data.SqlClient

Public Class FrmAttendanceNotes
    Dim Clsmain As New Classes.ClsClasses

    ''' <summary>
    ''' COM handle to the terminal, shared by the connect step in BtnReadItem_Click and the log read
    ''' in GetDate.
    ''' </summary>
    Public axCZKEM1 As New zkemkeeper.CZKEM
    Dim bIsConnected = False '<-the device is not connected at first
    Dim iMachineNumber As Integer '<-the serial number of the device.After connecting the device ,this value will be changed.
    ''' <summary>
    ''' Tb receives device punches and is bound to the grid; Tb1 holds the employee list used only
    ''' for name lookups.
    ''' </summary>
    Dim Tb As New DataTable
    Dim Tb1 As New DataTable
    ''' <summary>
    ''' One adapter and builder are reassigned by each loader, so they belong to whichever query ran
    ''' last.
    ''' </summary>
    Dim Ad As SqlDataAdapter
    Dim cmd As SqlCommandBuilder
    Dim TypeCalendarNo As String = ""
    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        Dim result As DialogResult = OpenFileDialog1.ShowDialog(Me)
        If result = DialogResult.OK Then
            TxtPath.Text = OpenFileDialog1.FileName

            ' Setting TxtPath has already enabled BtnReadItem through TxtPath_TextChanged; an
            ' import that leaves rows in the grid disables it again.
            ReadFileSql()
        End If

    End Sub

    Private Sub LoadAttendance()

        Try

            ' The query gives Tb the column layout that the device loop writes into, with DeveID
            ' and TypeAt as placeholder columns filled for each punch. Errors here are swallowed
            ' silently, unlike in LoadEmployess.
            Ad = New SqlDataAdapter("Select EmployeeCode,EmployeeNameA,DateInsert,TimeInsert,0 as DeveID,'' as TypeAt from ViewAutoAttendance where  DateInsert=''", ModBaiscData.SqlConstring)
            cmd = New SqlCommandBuilder(Ad)
            ' Clear drops rows but keeps columns, so repeated reads start from an empty table with
            ' the same layout.
            Tb.Clear()
            Ad.Fill(Tb)
            DataGridView1.DataSource = Tb
        Catch ex As Exception
        End Try

    End Sub

    Private Sub LoadEmployess()

        Try
            Ad = New SqlDataAdapter("Select EmployeeCode,EmployeeNameA,EmployeeNameE from EmployeesDetails", ModBaiscData.SqlConstring)
            cmd = New SqlCommandBuilder(Ad)
            ' Tb1 is the lookup source for every employee name filled in by GetDate and
            ' ReadFileSql.
            Tb1.Clear()
            Ad.Fill(Tb1)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub BtnReadItem_Click(sender As Object, e As EventArgs) Handles BtnReadItem.Click
        Me.Cursor = Cursors.WaitCursor
        ' PC is hidden once a connection succeeds, so a later press skips reconnecting and reads
        ' the log again.
        If PC.Visible = False Then
            GetDate()
            Exit Sub
        End If


        ' The device number is the combo position plus one, e.g. the first entry gives 1.
        iMachineNumber = CmbDeveic.SelectedIndex + 1
        If TxtIPAddress.Text.Trim = "" Then
            MessageBox.Show("الرجاء تحديد رقم IP في جهاز البصمه", "IP Address")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The IP is stored before connecting, so it is kept even when the connection fails.
        Clsmain.SetCommCurrentUserVar(Clsmain.GetApplicationName, "IP", TxtIPAddress.Text)
        bIsConnected = axCZKEM1.Connect_Net(TxtIPAddress.Text, 4370)
        If bIsConnected = True Then ' If I find my device , the result is True 
            axCZKEM1.RegEvent(iMachineNumber, 65535)
            PNC.Visible = True
            PC.Visible = False
        Else
            Dim idwErrorCode As Integer
            axCZKEM1.GetLastError(idwErrorCode)
            MsgBox("Unable to connect the device,ErrorCode=" & idwErrorCode, MsgBoxStyle.Exclamation, "Error")
        End If
        Me.Cursor = Cursors.Default
        ' GetDate runs even after a failed connection and then only reports that the device is not
        ' connected.
        GetDate()

    End Sub


    Sub GetDate()
        LoadAttendance()
        LoadEmployess()
        ' The culture switch makes the Date conversion and formatting below follow ar-EG rules;
        ' every exit path switches to ar-SA instead.
        If TypeCalendarNo <> "0" Then
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("ar-EG")
        End If
        If bIsConnected = False Then
            MsgBox("Please connect the device first", MsgBoxStyle.Exclamation, "Error")
            If TypeCalendarNo <> "0" Then
                Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("ar-SA")
            End If
            Return
        End If
        Dim sdwEnrollNumber As String = ""
        Dim iTmpYear As Integer
        Dim iTmpMonth As Integer
        Dim iTmpDay As Integer
        Dim iTmpHour As Integer
        Dim iTmpMinute As Integer
        Dim iTmpSecond As Integer

        Dim iVerifyMethod As Integer
        Dim iInOutMode As Integer
        Dim idwWorkcode As Integer
        Dim idwErrorCode As Integer
        Dim sDate As New Date
        Dim Strdate As String = ""
        Dim Strtime As String = ""
        Dim Failed As String = ""
        Me.Cursor = Cursors.WaitCursor
        ' The terminal is disabled while its log is read and re-enabled after the read, whether or
        ' not it succeeded.
        axCZKEM1.EnableDevice(iMachineNumber, False)
        If axCZKEM1.ReadGeneralLogData(iMachineNumber) Then
            ' Each call returns the next stored punch in the ByRef arguments and returns False
            ' after the last one.
            While axCZKEM1.SSR_GetGeneralLogData(iMachineNumber, sdwEnrollNumber, iVerifyMethod, iInOutMode, iTmpYear, iTmpMonth, iTmpDay, iTmpHour, iTmpMinute, iTmpSecond, idwWorkcode)
                Try
                    ' The parts are joined as text and converted to Date under the current
                    ' culture, so a value that fails to convert throws and only that record is
                    ' skipped.
                    sDate = iTmpYear.ToString & "/" & iTmpMonth.ToString & "/" & iTmpDay.ToString & " " & iTmpHour.ToString & ":" & iTmpMinute.ToString & ":" & iTmpSecond.ToString
                    If TypeCalendarNo = "1" Then
                        Strdate = Clsmain.GetDate(sDate, "H")
                    Else
                        Strdate = sDate.ToString("yyyy/MM/dd")
                    End If
                    Strtime = sDate.ToString("HH:mm:ss")
                    ' Dates are compared as text with the pickers' displayed text, so the bounds
                    ' follow character order, which matches date order only when both sides share
                    ' the same zero-padded, year-first layout.
                    If Not (Strdate >= DtOrderFrom.Text And Strdate <= DtOrderTo.Text) Then Continue While
                    Dim Drw As DataRow
                    Drw = Tb.NewRow
                    Drw("EmployeeCode") = sdwEnrollNumber
                    ' Min over the matching employee rows yields the name; an unknown code gives
                    ' DBNull, which ToString turns into an empty name.
                    Drw("EmployeeNameA") = Tb1.Compute("Min(EmployeeNameA)", "EmployeeCode='" & Drw("EmployeeCode") & "'").ToString
                    Drw("DateInsert") = Strdate
                    Drw("TimeInsert") = Strtime
                    ' DeveID takes the combo's text, while iMachineNumber came from its index.
                    Drw("DeveID") = CmbDeveic.Text
                    ' In/out mode 0 is labelled as arrival, and every other mode as departure.
                    If iInOutMode = 0 Then
                        Drw("TypeAt") = "حضور"
                    Else
                        Drw("TypeAt") = "إنصراف"
                    End If

                    Tb.Rows.Add(Drw)

                    DataGridView1.DataSource = Tb
                    ' Each record is saved as soon as it is read, so records before a failing
                    ' one stay stored; the Catch below skips only that record, and the last
                    ' failure is shown once the log has been read.
                    Clsmain.SAVERECORD(sdwEnrollNumber, Strdate, Strtime, CmbDeveic.Text)

                Catch ex As Exception
                    Failed = ex.Message
                    Continue While
                End Try
            End While
            ' Failed keeps only the most recent error message.
            If Failed <> "" Then MsgBox(Failed, MsgBoxStyle.Exclamation, "Error")


        Else
            Me.Cursor = Cursors.Default
            axCZKEM1.GetLastError(idwErrorCode)


            ' A failed read with error code 0 is reported as having no new records.
            If idwErrorCode <> 0 Then
                MsgBox("Reading data from terminal failed,ErrorCode: " & idwErrorCode, MsgBoxStyle.Exclamation, "Error")
            Else
                MsgBox("لا يوجد سجلات جديده", MsgBoxStyle.Exclamation, "نقل البيانات")
            End If
        End If
        axCZKEM1.EnableDevice(iMachineNumber, True)
        Me.Cursor = Cursors.Default


        If TypeCalendarNo <> "0" Then
            ' Whenever TypeCalendarNo is not "0", the thread is left with the ar-SA culture on exit.
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("ar-SA")
        End If
    End Sub
    Sub ReadFileSql()
        ' Names come from Tb1 only, because this path writes straight into the unbound grid
        ' instead of Tb.
        LoadEmployess()
        If TypeCalendarNo <> "0" Then
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("ar-EG")
        End If

        Dim objReader As System.IO.StreamReader = Nothing
        Try

            Dim sDate As New Date
            Dim Strdate As String = ""
            Dim S() As String
            Dim Ln As String
            ' The reader is closed in Finally even when a line throws.
            objReader = System.IO.File.OpenText(Me.TxtPath.Text)

            With DataGridView1
                ' The grid starts with one blank row. Each accepted line fills the last row and
                ' then adds another, and the trailing blank row is removed after the loop, e.g. 3
                ' records give RowCount 4 and then 3, and none gives 1 and then 0.
                .DataSource = Nothing
                .RowCount = 1
                Do
                    Ln = objReader.ReadLine

                    If IsNothing(Ln) Then
                        Exit Do
                    End If

                    Ln = Ln.Trim
                    ' Splits on whitespace, however much of it, and skips blank lines. Each line
                    ' must have the code, date, time and device as S(0) to S(3); a shorter line
                    ' throws, and the outer Catch then ends the import with its message.
                    S = Ln.Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
                    If S.Length = 0 Then Continue Do
                    ' With calendar "1", the parsed date goes through Clsmain.GetDate and is
                    ' parsed back, so the filter and the saved date both use that calendar.
                    If TypeCalendarNo = "1" Then
                        sDate = CDate(Clsmain.GetDate(CDate(S(1)), "H"))
                    Else
                        sDate = CDate(S(1))
                    End If

                    Strdate = Format(sDate, "yyyy/MM/dd")
                    If Not (Strdate >= DtOrderFrom.Text And Strdate <= DtOrderTo.Text) Then Continue Do

                    .Item("EmployeeCode", .RowCount - 1).Value = S(0)
                    ' An unknown code gets a fixed label saying the employee is not defined in the
                    ' system.
                    If Tb1.Compute("Min(EmployeeNameA)", "EmployeeCode='" & S(0) & "'").ToString = "" Then
                        .Item("EmployeeNameA", .RowCount - 1).Value = "موظف غير معرف في النظام"
                    Else
                        .Item("EmployeeNameA", .RowCount - 1).Value = Tb1.Compute("Min(EmployeeNameA)", "EmployeeCode='" & S(0) & "'").ToString
                    End If
                    .Item("DateInsert", .RowCount - 1).Value = Strdate
                    ' Time and device are copied as text without validation.
                    .Item("TimeInsert", .RowCount - 1).Value = S(2)
                    .Item("DeveID", .RowCount - 1).Value = S(3)
                    .Item("TypeAt", .RowCount - 1).Value = "تحضير ناجح"
                    .RowCount = .RowCount + 1
                    ' The row just filled is now second to last, so it is repainted after the new
                    ' blank row is added.
                    .InvalidateRow(.RowCount - 2)
                    ' The device is always saved as "1"; S(3) only appears in the grid.
                    Clsmain.SAVERECORD(S(0), Strdate, S(2), "1")

                Loop Until Ln Is Nothing
                If .RowCount > 0 Then .RowCount = .RowCount - 1

            End With

            ' The confirmation message and the disabling of BtnReadItem happen only when at least
            ' one imported row remains.
            If DataGridView1.Rows.Count > 0 Then
                MessageBox.Show(Clsmain.GetMsg("TranaferDate"), Clsmain.GetMsg("HeaderRepN"))
                BtnReadItem.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try
        If TypeCalendarNo <> "0" Then
            Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("ar-SA")
        End If
    End Sub

    Private Sub TxtPath_TextChanged(sender As Object, e As EventArgs) Handles TxtPath.TextChanged
        ' The read button follows whether a path has been entered.
        If TxtPath.Text.Trim <> "" Then
            BtnReadItem.Enabled = True
        Else
            BtnReadItem.Enabled = False
        End If

    End Sub
    Sub Conc(ByVal tt As String)
        ' Comparing the string with the number 0 converts it, so "0" gives the same panels as a
        ' successful connect, and text that is not numeric throws.
        If tt = 0 Then
            PNC.Visible = True
            PC.Visible = False
        Else
            PNC.Visible = False
            PC.Visible = True
        End If

    End Sub

    Private Sub FrmAttendanceNotes_Load(sender As Object, e As EventArgs) Handles Me.Load
        TxtIPAddress.Text = Clsmain.GetRegValue(Clsmain.GetApplicationName, "IP")
        ' When TypeCalendarNo is "1", dates go through Clsmain.GetDate with "H"; any value other
        ' than "0" switches the thread culture while reading.
        TypeCalendarNo = Clsmain.GetEnter2("SettingSystemHR", "TypeCalendarNo") ''   تنسيق الوقت
        ' Selecting the first device makes iMachineNumber default to 1.
        CmbDeveic.SelectedIndex = 0
    End Sub

    Private Sub BtnBrowseIP_Click(sender As Object, e As EventArgs) Handles BtnBrowseIP.Click
        Dim Frm As New FrmFingerprintDevices
        Frm.ShowDialog()
        ' Both values are taken however the dialog was closed.
        TxtIPAddress.Text = Frm.AddressIP
        CmbDeveic.Text = Frm.DeviceNo
    End Sub
End Class
