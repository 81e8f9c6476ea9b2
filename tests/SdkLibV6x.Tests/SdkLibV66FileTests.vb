Imports DRADEVIO.bt.psa.v4.SdkLibV66.ComSequence

''' <summary>SdkLibV66 (058): its local file import, as a plug-in's file import calls it.</summary>
Public Class SdkLibV66FileTests

    <Fact>
    Public Sub ImportOfAFileThatDoesNotLoadGivesNothing()
        ' A file of another kind or key: the import answers Nothing, which the caller reports.
        Dim file As String = Path.GetTempFileName()
        Try
            System.IO.File.WriteAllText(file, "not a backup")
            Assert.Null(CLocalFileConctol.ImportLocalFile(file, "key"))
        Finally
            System.IO.File.Delete(file)
        End Try
    End Sub

End Class
