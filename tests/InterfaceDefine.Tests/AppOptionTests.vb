' Checks that CAppOption.CreateInstance reads boolean flags and the plugin name from an XML file.
' It also checks that the flags fall back to False and the name to an empty string when the file
' does not exist.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

''' <summary>CAppOption: the application options that plugins and converters read from Systemdata\AppOption.xml.</summary>
Public Class AppOptionTests
    <Fact>
    Public Sub FlagsAreReadFromTheFile()
        ' Uses a fixed name in the temp folder; the Finally below deletes the file even when an
        ' assertion fails.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "InterfaceDefineTests_AppOption.xml")
        File.WriteAllText(path,
            "<?xml version=""1.0""?>" &
            "<CAppOption>" &
            "<BulkFunctionConvertUserSelect>true</BulkFunctionConvertUserSelect>" &
            "<BulkFunctionConvertTrueIsColor>true</BulkFunctionConvertTrueIsColor>" &
            "<BulkFunctionConvertBluckOnlyIsTrue>false</BulkFunctionConvertBluckOnlyIsTrue>" &
            "<BulkFunctionLogNearFullGoNext>true</BulkFunctionLogNearFullGoNext>" &
            "<PluginName>OMNIKEY 5427CK (AU-205H)</PluginName>" &
            "</CAppOption>")
        Try
            Dim options = CAppOption.CreateInstance(path)
            Assert.True(options.BulkFunctionConvertUserSelect)
            Assert.True(options.BulkFunctionConvertTrueIsColor)
            ' Written as false, so at least one flag proves that the element's value is read, not
            ' just its presence.
            Assert.False(options.BulkFunctionConvertBluckOnlyIsTrue)
            Assert.True(options.BulkFunctionLogNearFullGoNext)
            Assert.Equal("OMNIKEY 5427CK (AU-205H)", options.PluginName)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub MissingFileGivesTheDefaults()
        ' Points into a subfolder that the test never creates, so the file cannot be found.
        Dim options = CAppOption.CreateInstance(IO.Path.Combine(IO.Path.GetTempPath(), "InterfaceDefineTests_none", "AppOption.xml"))
        Assert.False(options.BulkFunctionConvertUserSelect)
        Assert.False(options.BulkFunctionConvertTrueIsColor)
        Assert.False(options.BulkFunctionLogNearFullGoNext)
        Assert.Equal("", options.PluginName)
    End Sub
End Class
