' Declares the page side of the track wizard: LoadData, plus events for a changed device, a lock
' or release, and access status, the same members as the abbr and user page interfaces.
Namespace Wizard.track

    Public Interface IWizardPanel

        Sub LoadData()

        Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)


        Event OnDeviceLockEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Event OnDeviceAccessEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)

    End Interface

End Namespace
