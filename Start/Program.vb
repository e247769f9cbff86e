' The host program's part: hands the session values of App.config to ClsBasicData and opens the
' screens from the menu of an MDI main window, each as far as the user's rights allow.

Module Program
    Sub Main()
        Dim Settings = ConfigurationManager.AppSettings
        Call New ClsBasicData().Setvalues(Settings("ConString"), Settings("UserID"), Settings("BranchID"), Settings("FYear"), Settings("Language"), Settings("FinancialID"))
        Application.Run(New FrmMain(Settings("Rights")))
    End Sub
End Module

Public Class FrmMain
    Inherits Form
    Private ReadOnly Permissions As New ClsPermissions
    Private ReadOnly Rights As String

    Public Sub New(ByVal RightsR As String)
        Rights = RightsR
        Text = "شؤون الموظفين"
        IsMdiContainer = True
        ClientSize = New Drawing.Size(1000, 680)
        MainMenuStrip = New MenuStrip
        AddItem("البحث عن موظف", ClsPermissions.Permissions.FrmSearchEmp, Function() New FrmSearchEmployees)
        AddItem("الحضور والانصراف الآلي", ClsPermissions.Permissions.FrmAttendancAuto, Function() New FrmAttendanceNotes)
        AddItem("الصلاحيات", ClsPermissions.Permissions.FrmUserPermission, AddressOf PermissionsWindow)
        Controls.Add(MainMenuStrip)
    End Sub

    ''' <summary>A menu item that opens the window Create makes, enabled when the user has Right.</summary>
    Private Sub AddItem(ByVal ItemText As String, ByVal Right As ClsPermissions.Permissions, ByVal Create As Func(Of Form))
        Dim Item As New ToolStripMenuItem(ItemText) With {.Enabled = Permissions.HasPermission(Rights, Right)}
        AddHandler Item.Click, Sub()
                                   Dim Frm As Form = Create()
                                   Frm.MdiParent = Me
                                   Frm.Show()
                               End Sub
        MainMenuStrip.Items.Add(Item)
    End Sub

    Private Function PermissionsWindow() As Form
        Dim Frm As New Form With {.Text = "قائمة الصلاحيات", .ClientSize = New Drawing.Size(360, 480)}
        Dim Tree As New TreeView With {.Dock = DockStyle.Fill}
        Permissions.BuildTheTree(Tree)
        Tree.ExpandAll()
        Frm.Controls.Add(Tree)
        Return Frm
    End Function
End Class
