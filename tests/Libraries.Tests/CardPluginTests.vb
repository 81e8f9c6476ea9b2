' Two checks on the card plug-ins' front ends. The first points the reader's install path in the
' machine registry at a temp folder that holds a DLL file which is not an assembly. It expects the
' reader to count as installed while every ShowDialog returns False, and the Finally block removes
' the value and the folder. The second fills the serial-read form's parallel lists, lets
' DialogDriver press OK, and expects the stored card type to stay as given.
Imports Microsoft.Win32
Imports DRADEVIO.bt.Library.UserAuth

''' <summary>066: the card readers' front ends when the reader's plug-in is installed but cannot be loaded.</summary>
Public Class CardPluginTests
    Private Const READER_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"

    <Fact>
    Public Sub APluginThatFailsToLoadReadsNoCard()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "Libraries.Tests.CardPlugin")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "SecureICCardPlugin2.dll"), "not an assembly")
        ' CreateSubKey opens the key or creates it; writing under LocalMachine needs write access
        ' to that hive.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(READER_KEY)
            key.SetValue("AU201Ver210Path", folder)
        End Using
        Try
            Dim reader As New CICCardPlugin()
            Assert.True(reader.IsInstalled())
            Assert.False(reader.ShowDialog(Nothing))
            Assert.False(New CFcfCampusCardPlugin().ShowDialog(Nothing))
            Assert.False(New CFcfGenericCardPlugin().ShowDialog(Nothing))
        Finally
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(READER_KEY)
                ' Passing False makes DeleteValue return quietly when the value is already gone.
                key.DeleteValue("AU201Ver210Path", False)
            End Using
            Directory.Delete(folder, True)
        End Try
    End Sub
    <Fact>
    Public Sub TheCardListKeepsTheStoredCardTypes()
        ' As the user settings screens hand them over: the types first, then the card IDs.
        Dim types As New Specialized.StringCollection
        types.Add("TypeA")
        Dim ids As New Specialized.StringCollection
        ids.Add("0123")
        Dim form As New GUI.FICCardSerialRead
        form.CardType = GUI.FICCardSerialRead.CARD_FELICA
        form.AuthNoList.Add("1")
        form.UserNameList.Add("ann")
        form.CardTypeList = types
        form.CardIDList = ids
        ' Empty path and key are enough here, because the driver only clicks this form's OK
        ' button.
        Using driver As New DialogDriver("", "")
            Assert.Equal(Windows.Forms.DialogResult.OK, form.ShowDialog())
        End Using
        Assert.Equal("TypeA", form.CardTypeList(0))
    End Sub
End Class
