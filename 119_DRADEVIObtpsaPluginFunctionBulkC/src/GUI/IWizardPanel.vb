Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
    ''' <summary>
    ''' What every page of the bulk-copy wizard offers FWizardMain: navigation, button state,
    ''' captions, and the device information, lock and access notifications it hands to the host.
    ''' </summary>
    Public Interface IWizardPanel
        Event OnNextEvent()
        Event OnBackEvent()
        Event OnButtonEnableChanged()
        Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        ''' <summary>releaseLock is True when the lock is released.</summary>
        Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        ''' <summary>isEnd marks the final report of one device access.</summary>
        Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        Property WizardSetting() As CWizardSetting
        Function DoCancel() As Boolean
        Function DoNext() As Boolean

        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean

        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property CaptionTitle() As String
        ReadOnly Property NextButtonToolTip() As String

        Sub AddColonMark()
        ''' <summary>Lists the wizard's devices again (after the host changed one).</summary>
        Sub RefreshListView()
    End Interface
End Namespace
