' Declares what each abbr wizard page gives its host: a LoadData call, and events that report a
' changed device, a lock taken or released, and device access with an end flag, status code and
' two messages.
Namespace Wizard.abbr

    Public Interface IWizardPanel

        Sub LoadData()

        Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)


        Event OnDeviceLockEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Event OnDeviceAccessEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)

    End Interface

End Namespace
