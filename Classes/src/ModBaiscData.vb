''' <summary>
''' The session values that the host program hands over through ClsBasicData.Setvalues, and the
''' values that one screen leaves for another.
''' </summary>
Public Module ModBaiscData
    Public SqlConstring As String = ""
    Public UserLoginID As String = ""
    Public BranchID As String = ""
    Public FYear As String = ""
    Public currentLanguage As String = ""
    Public FinancialID As String = ""
    ''' <summary>Set while FrmSearchEmployees only picks a code for its caller.</summary>
    Public EmpS As String = ""
    ''' <summary>The employee code that FrmSearchEmployees leaves for FrmEmployee or its caller.</summary>
    Public EmployeeCodeR As String = ""
End Module
