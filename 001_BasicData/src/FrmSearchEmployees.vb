' Lets the user search active employees and pick one. ShowEmployees refills the grid on load and
' on every change of the search text, using a filter chosen by the search-field combo. Enter or a
' double-click runs ShowEmpNo, which copies the selected row's code into EmployeeCodeR. It then
' opens FrmEmployee only when EmpS is empty. EmpS is cleared whenever this form closes, and Escape
' closes it.
Imports System.Data.SqlClient

Public Class FrmSearchEmployees
    Dim Clsmain As New Classes.ClsClasses
    Private Sub FrmSearchEmployees_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing EmpS makes the next pick open FrmEmployee unless EmpS is set again.
        EmpS = ""
    End Sub
    Private Sub SearchEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 is the EmployeeCode filter, so the first load searches by code.
        CmbSearch.SelectedIndex = 0
        Call ShowEmployees()
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter picks the current row wherever focus is on the form.
        If keyData = Keys.Enter Then
            Call ShowEmpNo()
        End If
        If keyData = Keys.Escape Then
            Me.Close()
        End If
    End Function
    Sub ShowEmployees()
        Dim Con As New SqlConnection
        Try
            Con.ConnectionString = SqlConstring
            Con.Open()
            Dim sqlcmd As New SqlCommand
            sqlcmd.Connection = Con
            Dim Condition As String = ""
            ' Indexes 3 and 4 filter on ChType alone and ignore the text. The others match the
            ' text anywhere in the column, so "12" matches code "112". Any other index adds no
            ' condition.
            If CmbSearch.SelectedIndex = 0 Then
                Condition = Condition & " And EmployeeCode like N'%' + @Search + N'%'"
            ElseIf CmbSearch.SelectedIndex = 1 Then
                Condition = Condition & " And EmployeeNameA like N'%' + @Search + N'%'"
            ElseIf CmbSearch.SelectedIndex = 2 Then
                Condition = Condition & " And EmployeeNameE like N'%' + @Search + N'%'"
            ElseIf CmbSearch.SelectedIndex = 3 Then
                Condition = Condition & " And ChType='True'"
            ElseIf CmbSearch.SelectedIndex = 4 Then
                Condition = Condition & " And ChType='False'"
            ElseIf CmbSearch.SelectedIndex = 5 Then
                Condition = Condition & " And ResidenceNo like N'%' + @Search + N'%'"
            ElseIf CmbSearch.SelectedIndex = 6 Then
                Condition = Condition & " And PassportNo like N'%' + @Search + N'%'"
            ElseIf CmbSearch.SelectedIndex = 7 Then
                Condition = Condition & " And Mobile like N'%' + @Search + N'%'"
            End If
            sqlcmd.Parameters.AddWithValue("@Search", TxtSearch.Text)
            ' Converting EmployeeCode to int sorts codes numerically, so 9 comes before 10.
            sqlcmd.CommandText = "Select EmployeeCode, EmployeeNameA,EmployeeNameE from ViewEmployessStatus where EmployeeCode <>'' and Active=0 " & Condition & " order By convert(int,EmployeeCode)"
            Dim sqldadapter As New SqlDataAdapter(sqlcmd)
            Dim sqldSt As New DataSet
            sqldadapter.Fill(sqldSt, "Emp")
            DataGridView1.DataSource = sqldSt.Tables("Emp")
            sqlcmd.Dispose()
            sqldadapter.Dispose()
        Catch ex As Exception
        Finally
            ' Runs after success or failure, so the connection is closed either way.
            Con.Close()
        End Try
    End Sub
    Public Sub flipflop()
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is GroupBox Then
                For Each ch As Control In ctrl.Controls
                    ' Mirrors each child horizontally inside its group box. A child at Left 10,
                    ' width 50, in a 300-wide box moves to Left 240, and Top is unchanged.
                    ch.Location = New System.Drawing.Point(ctrl.Width - (ch.Left + ch.Width), ch.Top)
                Next
            End If
        Next
    End Sub

    Sub ShowEmpNo()
        ' Skips the pick when the filter left the grid empty.
        If DataGridView1.Rows.Count > 0 Then
            EmployeeCodeR = DataGridView1.CurrentRow.Cells("EmployeeCode").Value.ToString

            ' With EmpS empty, FrmEmployee opens under the same MDI parent. Otherwise this form
            ' just closes, leaving the code in EmployeeCodeR.
            If EmpS = "" Then
                Dim Frm = New FrmEmployee With {
                    .MdiParent = Me.MdiParent
                    }
                Me.Close()
                Frm.Show()
            Else
                Me.Close()
            End If

        End If
    End Sub
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Call ShowEmpNo()
    End Sub

    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        Call ShowEmployees()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub FrmSearchEmployees_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focuses the search box so typing filters at once.
        TxtSearch.Focus()
    End Sub

    Private Sub CmbSearch_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CmbSearch.SelectionChangeCommitted
        TxtSearch.Focus()
    End Sub

    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Handling the event keeps the grid from showing its own error dialog.
    End Sub
End Class
