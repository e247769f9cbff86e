Public Class FrmEmployee
    Private Sub FrmEmployee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the employee whose code FrmSearchEmployees left in EmployeeCodeR.
        Try
            Dim myclsmain As New SqlConnection(SqlConstring)
            myclsmain.Open()
            Dim sqlcmd As New SqlCommand("Select EmployeeCode, EmployeeNameA, EmployeeNameE from EmployeesDetails where EmployeeCode=@Code", myclsmain)
            sqlcmd.Parameters.AddWithValue("@Code", EmployeeCodeR)
            Dim Rd As SqlDataReader = sqlcmd.ExecuteReader
            If Rd.Read Then
                TxtEmployeeCode.Text = Rd("EmployeeCode").ToString
                TxtEmployeeNameA.Text = Rd("EmployeeNameA").ToString
                TxtEmployeeNameE.Text = Rd("EmployeeNameE").ToString
            End If
            Rd.Close()
            myclsmain.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
