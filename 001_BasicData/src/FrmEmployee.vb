''' <summary>
''' Fills three text boxes from the EmployeesDetails row whose EmployeeCode equals EmployeeCodeR,
''' read through a parameterized query on a connection opened for this load alone. With no matching
''' row the boxes keep their designer text, and an exception ends the load silently.
''' </summary>
Public Class FrmEmployee
    Private Sub FrmEmployee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the employee whose code FrmSearchEmployees left in EmployeeCodeR.
        Try
            Dim Con As New SqlConnection(SqlConstring)
            Con.Open()
            Dim sqlcmd As New SqlCommand("Select EmployeeCode, EmployeeNameA, EmployeeNameE from EmployeesDetails where EmployeeCode=@Code", Con)
            sqlcmd.Parameters.AddWithValue("@Code", EmployeeCodeR)
            Dim Rd As SqlDataReader = sqlcmd.ExecuteReader
            If Rd.Read Then
                TxtEmployeeCode.Text = Rd("EmployeeCode").ToString
                TxtEmployeeNameA.Text = Rd("EmployeeNameA").ToString
                TxtEmployeeNameE.Text = Rd("EmployeeNameE").ToString
            End If
            Rd.Close()
            Con.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
