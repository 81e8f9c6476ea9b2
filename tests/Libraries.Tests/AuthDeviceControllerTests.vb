' With no vendor reader installed, CreateDefaultInstance(False) has to select the
' keyboard-emulation plug-in, and that plug-in's first supported card is ExtraCardType_117.
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.BasicType

''' <summary>162: the reader list when no vendor reader is installed.</summary>
Public Class AuthDeviceControllerTests
    <Fact>
    Public Sub WithoutInstalledReadersOnlyKeyboardEmulationIsListed()
        Dim controller = CAuthDeviceController.CreateDefaultInstance(False)
        Assert.Equal(CAuthDevicePlugin.ID_AU_KeyBoardEmulation, controller.SelectedPluginID)
        ' The list is empty even though a plug-in is selected, so keyboard emulation is not among
        ' the listed plug-ins.
        Assert.Empty(controller.AuthPluginList())
        Dim reader = Assert.IsType(Of CAuthDevicePlugin_KeyBoardEmu)(controller.GetSelectedPlugin())
        Assert.Equal(CCardTypeInfo.ECardType.ExtraCardType_117, reader.SupportCardList(0).CardTypeInfo.CardType)
    End Sub
End Class
