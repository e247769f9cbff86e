' Copies the six given connection and session values into shared settings that other code reads,
' such as the language DateDifference.ToString checks.
Imports Classes.ModBaiscData

Public Class ClsBasicData

#Region "Basic Connection Data"
    Public Sub Setvalues(ByVal ConStringR As String, ByVal UserIDR As String, ByVal BranchIDR As String, ByVal FYearR As String, ByVal currentLanguageR As String, ByVal FinancialIDR As String)
        SqlConstring = ConStringR
        UserLoginID = UserIDR
        BranchID = BranchIDR
        FYear = FYearR
        currentLanguage = currentLanguageR
        FinancialID = FinancialIDR
    End Sub

#End Region
End Class
