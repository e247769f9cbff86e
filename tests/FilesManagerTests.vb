Public Class PermissionsTests
    <Fact>
    Public Sub HasPermissionGrantsOnlyA1AtTheRightsPosition()
        Dim P As New ClsPermissions
        Assert.True(P.HasPermission("0110", ClsPermissions.Permissions.MBaiscData))
        Assert.False(P.HasPermission("0110", ClsPermissions.Permissions.MFilesManger))
        Assert.False(P.HasPermission("0110", 5))
        Assert.False(P.HasPermission("0110", 0))
    End Sub
End Class
