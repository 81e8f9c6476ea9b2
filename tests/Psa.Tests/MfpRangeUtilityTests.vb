' Tests CMfpRangeUtility's allow/deny decision by seeding HKLM with one application's include and
' exclude patterns for a device OID and an OAP version, then calling CheckRange with an OID and a
' version string. In these cases a device passes when either value falls inside an include pattern
' and neither matches an exclude pattern, with the two-version case as the stated exception.
Imports Microsoft.Win32
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.Utility

''' <summary>051: which devices an external application may be launched for, from the include/exclude ranges in HKLM.</summary>
Public Class MfpRangeUtilityTests
    Private Const Root As String = "SOFTWARE\PsaTests\MfpRange"

    Private Function RangeFromRegistry() As CMfpRangeUtility
        ' Removes the tree left by an earlier test (False means no error if it is absent), so each
        ' test starts with exactly these four values. Writing under HKLM needs rights to create
        ' keys there.
        Registry.LocalMachine.DeleteSubKeyTree(Root, False)
        Using app = Registry.LocalMachine.CreateSubKey(Root & "\HddBackup")
            app.SetValue("OIDInclude1", "1.3.6.1.4.1.18334.1.*")
            app.SetValue("OIDExclude1", "1.3.6.1.4.1.18334.1.99")
            app.SetValue("OAPInclude1", "3.*")
            app.SetValue("OAPExclude1", "3.9")
        End Using
        ' The range is built only after the values exist, and Init runs before any CheckRange
        ' call.
        Dim range As New CMfpRangeUtility(Root)
        range.Init()
        Return range
    End Function

    <Fact>
    Public Sub InsideIncludeRangeIsAllowed()
        Dim range = RangeFromRegistry()
        Assert.True(range.CheckRange("1.3.6.1.4.1.18334.1.5", ""))
        Assert.True(range.CheckRange("9.9", "3.1"))
    End Sub

    <Fact>
    Public Sub OutsideEveryRangeIsRefused()
        Dim range = RangeFromRegistry()
        ' Here "*" matches the single component "5" but not "5.7", so the pattern covers one
        ' trailing component only.
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.5.7", ""))
        Assert.False(range.CheckRange("9.9", "4.0"))
    End Sub

    <Fact>
    Public Sub ExcludedMatchOverridesInclude()
        Dim range = RangeFromRegistry()
        ' In each call one value is included and the other is excluded, and the exclusion wins.
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.99", "3.1"))
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.5", "3.9"))
        ' With two versions the exclusion list is not consulted.
        Assert.True(range.CheckRange("9.9", "3.9;3.1"))
    End Sub
End Class
