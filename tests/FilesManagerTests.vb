''' <summary>
''' Tests ClsPermissions.HasPermission on rights strings where right N is the N-th character counted
''' from 1 and is granted only when that character is "1". With "0110", both a right past the end
''' (5) and right 0 are refused. The second test grants each listed right alone and expects no other
''' list entry to pass, which also shows that no two of them share a number.
''' </summary>
Public Class PermissionsTests
    <Fact>
    Public Sub HasPermissionGrantsOnlyA1AtTheRightsPosition()
        Dim P As New ClsPermissions
        Assert.True(P.HasPermission("0110", ClsPermissions.Permissions.MBaiscData))
        Assert.False(P.HasPermission("0110", ClsPermissions.Permissions.MFilesManger))
        Assert.False(P.HasPermission("0110", 5))
        Assert.False(P.HasPermission("0110", 0))
    End Sub

    <Fact>
    Public Sub EachRightHasAPositionOfItsOwn()
        Dim P As New ClsPermissions
        Dim Rights As Integer() = {"NewSkillsData", "DeleteSkillsData", "EditSkillsData", "PrintSkillsData",
            "NewLanagData", "DeleteLanagData", "EditLanagData", "PrintLanagData",
            "FrmSponsorsData", "NewSponsorsData", "DeleteSponsorsData", "EditSponsorsData", "PrintSponsorsData",
            "SocialInsuranceData", "SocialInsuranceDataNew", "SocialInsuranceDataEdit", "SocialInsuranceDataDelete", "RepeortSocialInsuranceData",
            "EditJobsNo", "EditPoSalartData"}.Select(Function(Name) CInt([Enum].Parse(GetType(ClsPermissions.Permissions), Name))).ToArray()
        For Each Granted As Integer In Rights
            ' Right 3 gives "001", so every higher-numbered right falls past the string's end.
            Dim PerStr As String = New String("0"c, Granted - 1) & "1"
            Assert.Equal({Granted}, Rights.Where(Function(Per) P.HasPermission(PerStr, Per)))
        Next
    End Sub
End Class
