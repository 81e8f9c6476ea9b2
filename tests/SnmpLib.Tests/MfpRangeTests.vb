' Creates one application key under a registry root unique to this instance, loads it through
' CMfpRangeUtility, and checks which pairs of sysObjectID and OpenAPI version CheckRange accepts.
' Dispose removes the whole tree after the test.
Imports Microsoft.Win32
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.Utility

''' <summary>
''' The model range an external application accepts (051 CMfpRangeUtility): the include and exclude
''' lists of sysObjectIDs and OpenAPI versions that each application's key under the root holds.
''' </summary>
Public Class MfpRangeTests
    Implements IDisposable

    Private ReadOnly myRoot As String = "SOFTWARE\PsaTests\MfpRange" & Guid.NewGuid().ToString("N")

    <Fact>
    Public Sub IncludeListsAdmitAndExcludeListsOverride()
        Using app = Registry.LocalMachine.CreateSubKey(myRoot & "\HddBackup")
            app.SetValue("OIDInclude1", "1.3.6.1.4.1.18334.1.1.1.2.1.*.2")
            app.SetValue("OIDInclude2", "^1.3.6.1.4.1.18334.1.2")
            app.SetValue("OIDExclude1", "1.3.6.1.4.1.18334.1.1.1.2.1.112.2")
            app.SetValue("OAPInclude1", "3.*")
            app.SetValue("OAPExclude1", "3.2")
        End Using
        Dim range As New CMfpRangeUtility(myRoot)
        range.Init()

        ' 101 fills the * arc and the final .2 matches; 101.3 on the next line breaks the trailing
        ' .2.
        Assert.True(range.CheckRange("1.3.6.1.4.1.18334.1.1.1.2.1.101.2", ""))
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.1.1.2.1.101.3", ""))
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.1.1.2.1.112.2", ""))
        Assert.True(range.CheckRange("1.3.6.1.4.1.18334.1.2.1.2.1.102.3", ""))
        Assert.True(range.CheckRange("1.3.6.1.4.1.9999.1", "3.0"))
        ' A version on OAPExclude1 refuses an OID that the include lists admit.
        Assert.False(range.CheckRange("1.3.6.1.4.1.18334.1.1.1.2.1.101.2", "3.2"))
        Assert.True(range.CheckRange("1.3.6.1.4.1.18334.1.1.1.2.1.101.2", "3.2;4.0"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing False lets cleanup succeed even if the key was never created.
        Registry.LocalMachine.DeleteSubKeyTree(myRoot, False)
    End Sub

End Class
