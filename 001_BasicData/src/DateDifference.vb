' Computes the years, months and days between two dates by column-wise subtraction with borrowing,
' all in the constructor. ToString then formats the result by the mode in T and the shared
' currentLanguage.
Imports Classes.ModBaiscData
Public Class DateDifference

    ''' <summary>
    ''' The -1 marks February, whose length is settled by fromDate's leap year.
    ''' </summary>
    Private monthDay() As Integer = {31, -1, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}

    Private fromDate, toDate As Date
    Private year, month, day As Integer
    Public T As String = "" 'Y = Years , M = Months , D = Days
    Public Sub New(ByVal d1 As Date, ByVal d2 As Date, ByVal RetType As String)
        T = RetType
        ' Swapping makes the argument order irrelevant.
        If d1 > d2 Then
            fromDate = d2
            toDate = d1
        Else
            fromDate = d1
            toDate = d2
        End If
        ' Calculate day difference
        Dim carry As Integer = 0
        ' A day borrow uses the length of fromDate's month; e.g. Jan 31 to Mar 1 gives day 1+31-31
        ' = 1, carry 1, month 3-(1+1) = 1, year 0.
        If fromDate.Day > toDate.Day Then
            carry = monthDay(fromDate.Month - 1)
        End If
        If carry = -1 Then
            If DateTime.IsLeapYear(fromDate.Year) = True Then
                carry = 29
            Else
                carry = 28
            End If
        End If
        If carry <> 0 Then
            day = toDate.Day + carry - fromDate.Day
            carry = 1
        Else
            day = toDate.Day - fromDate.Day
        End If
        ' Calculate month difference
        If (fromDate.Month + carry) > toDate.Month Then
            ' Month wrap adds 12 and borrows a year; e.g. Nov 10 to Feb 5 gives 25 days, 2 months,
            ' 0 years.
            month = toDate.Month + 12 - (fromDate.Month + carry)
            carry = 1
        Else
            month = toDate.Month - (fromDate.Month + carry)
            carry = 0
        End If
        ' Calculate year difference
        year = toDate.Year - (fromDate.Year + carry)
    End Sub

    Public Overrides Function ToString() As String
        ' "A" returns text only for the two listed languages; any other language or mode reaches
        ' Return Nothing.
        If T = "A" Then
            If currentLanguage = "ar-Sa" Then
                Return year & " سنوات , " & month & " أشهر , " & day & " أيام "
            ElseIf currentLanguage = "en-Us" Then
                Return year & " Year(s), " & month & " month(s), " & day & " day(s)"
            End If
        ElseIf T = "Y" Then : Return year
        ElseIf T = "M" Then : Return month
        ElseIf T = "D" Then : Return day
        End If
        Return Nothing
    End Function
    Public ReadOnly Property Years() As Integer
        Get
            Return year
        End Get
    End Property
    Public ReadOnly Property Months() As Integer
        Get
            Return month
        End Get
    End Property
    Public ReadOnly Property Days() As Integer
        Get
            Return day
        End Get
    End Property

End Class
