' Stand-in for the fingerprint terminal's COM library (a device), with just the members that
' FrmAttendanceNotes calls. The device at an IP is the text file "<IP>.txt" in the folder that the
' environment variable ZKEM_DEVICES names, one record a line: enroll number, date (yyyy/MM/dd),
' time (HH:mm:ss), in/out mode (0 in, 1 out).
Public Class CZKEM
    Private DeviceFile As String
    Private LastError As Integer
    Private Records As New Queue(Of String())

    Public Function Connect_Net(ByVal IPAdd As String, ByVal Port As Integer) As Boolean
        DeviceFile = IO.Path.Combine(Environ("ZKEM_DEVICES"), IPAdd & ".txt")
        LastError = If(IO.File.Exists(DeviceFile), 0, -1)
        Return LastError = 0
    End Function

    Public Function RegEvent(ByVal dwMachineNumber As Integer, ByVal EventMask As Integer) As Boolean
        Return True
    End Function

    Public Function GetLastError(ByRef dwErrorCode As Integer) As Boolean
        dwErrorCode = LastError
        Return True
    End Function

    Public Function EnableDevice(ByVal dwMachineNumber As Integer, ByVal bFlag As Boolean) As Boolean
        Return True
    End Function

    ''' <summary>Loads the device's whole log; fails with error code 0 when it holds no record.</summary>
    Public Function ReadGeneralLogData(ByVal dwMachineNumber As Integer) As Boolean
        Records.Clear()
        For Each Line As String In IO.File.ReadAllLines(DeviceFile)
            If Line.Trim <> "" Then Records.Enqueue(Line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries))
        Next
        LastError = 0
        Return Records.Count > 0
    End Function

    ''' <summary>Hands out the loaded records one by one; False when none is left.</summary>
    Public Function SSR_GetGeneralLogData(ByVal dwMachineNumber As Integer, ByRef dwEnrollNumber As String, ByRef dwVerifyMode As Integer, ByRef dwInOutMode As Integer, ByRef dwYear As Integer, ByRef dwMonth As Integer, ByRef dwDay As Integer, ByRef dwHour As Integer, ByRef dwMinute As Integer, ByRef dwSecond As Integer, ByRef dwWorkCode As Integer) As Boolean
        If Records.Count = 0 Then Return False
        Dim R() As String = Records.Dequeue()
        Dim D() As String = R(1).Split("/"c), T() As String = R(2).Split(":"c)
        dwEnrollNumber = R(0)
        dwYear = D(0) : dwMonth = D(1) : dwDay = D(2)
        dwHour = T(0) : dwMinute = T(1) : dwSecond = T(2)
        dwInOutMode = R(3)
        dwVerifyMode = 1
        dwWorkCode = 0
        Return True
    End Function
End Class
