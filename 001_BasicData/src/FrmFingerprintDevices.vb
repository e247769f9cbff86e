''' <summary>
''' Loads every FingerprintDevices row, ordered by DeviceNo, into the grid and takes the grid's
''' current row as the chosen device. Enter or a double-click copies that row's IP and number into
''' the public fields and closes the form; Escape closes it with both fields still empty.
''' </summary>
Public Class FrmFingerprintDevices
    ' The chosen device, read by FrmAttendanceNotes after ShowDialog.
    Public AddressIP As String = ""
    Public DeviceNo As String = ""

    Private Sub FrmFingerprintDevices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim Tb As New DataTable
            Dim Ad As New SqlDataAdapter("Select DeviceNo, AddressIP from FingerprintDevices order by DeviceNo", SqlConstring)
            Ad.Fill(Tb)
            DataGridView1.DataSource = Tb
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The function never sets a result, so it returns False and does not mark Enter or Escape as
    ''' handled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            Call ChooseDevice()
        End If
        If keyData = Keys.Escape Then
            Me.Close()
        End If
    End Function

    Sub ChooseDevice()
        ' With an empty grid nothing is chosen and the form stays open.
        If DataGridView1.Rows.Count > 0 Then
            AddressIP = DataGridView1.CurrentRow.Cells("AddressIP").Value.ToString
            DeviceNo = DataGridView1.CurrentRow.Cells("DeviceNo").Value.ToString
            Me.Close()
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Call ChooseDevice()
    End Sub
End Class
