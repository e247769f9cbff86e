<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmployee
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtEmployeeCode = New System.Windows.Forms.TextBox()
        Me.TxtEmployeeNameA = New System.Windows.Forms.TextBox()
        Me.TxtEmployeeNameE = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(300, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 22)
        Me.Label1.Text = "رقم الموظف"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(300, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 22)
        Me.Label2.Text = "الاسم بالعربي"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(300, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 22)
        Me.Label3.Text = "الاسم بالانجليزي"
        '
        'TxtEmployeeCode
        '
        Me.TxtEmployeeCode.Location = New System.Drawing.Point(20, 20)
        Me.TxtEmployeeCode.Name = "TxtEmployeeCode"
        Me.TxtEmployeeCode.ReadOnly = True
        Me.TxtEmployeeCode.Size = New System.Drawing.Size(270, 22)
        '
        'TxtEmployeeNameA
        '
        Me.TxtEmployeeNameA.Location = New System.Drawing.Point(20, 55)
        Me.TxtEmployeeNameA.Name = "TxtEmployeeNameA"
        Me.TxtEmployeeNameA.ReadOnly = True
        Me.TxtEmployeeNameA.Size = New System.Drawing.Size(270, 22)
        '
        'TxtEmployeeNameE
        '
        Me.TxtEmployeeNameE.Location = New System.Drawing.Point(20, 90)
        Me.TxtEmployeeNameE.Name = "TxtEmployeeNameE"
        Me.TxtEmployeeNameE.ReadOnly = True
        Me.TxtEmployeeNameE.Size = New System.Drawing.Size(270, 22)
        '
        'FrmEmployee
        '
        Me.ClientSize = New System.Drawing.Size(440, 130)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtEmployeeCode)
        Me.Controls.Add(Me.TxtEmployeeNameA)
        Me.Controls.Add(Me.TxtEmployeeNameE)
        Me.MaximizeBox = False
        Me.Name = "FrmEmployee"
        Me.ShowIcon = False
        Me.Text = "ملف الموظف"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TxtEmployeeCode As TextBox
    Friend WithEvents TxtEmployeeNameA As TextBox
    Friend WithEvents TxtEmployeeNameE As TextBox
End Class
