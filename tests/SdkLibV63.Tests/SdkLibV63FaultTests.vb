Imports DRADEVIO.bt.psa.v4.SdkLibV63.ComSequence

''' <summary>
''' Faults in SdkLibV63's file import, as the device plug-ins run it.
''' </summary>
Public Class SdkLibV63FaultTests

    <Fact>
    Public Sub ImportOfAFileThatIsNoBackupGivesNothing()
        ' The plug-ins' import takes Nothing as a file that cannot be read.
        Dim file As String = Path.GetTempFileName()
        Try
            System.IO.File.WriteAllText(file, "not a backup")
            Assert.Null(CLocalFileConctol.ImportLocalFile(file, "key"))
        Finally
            System.IO.File.Delete(file)
        End Try
    End Sub

End Class
