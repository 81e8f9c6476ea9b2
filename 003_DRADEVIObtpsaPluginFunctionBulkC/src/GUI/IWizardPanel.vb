' Declares what a wizard page must provide: events reporting navigation, button-state changes,
' device information changes, device locking and device access progress, plus the properties a
' host reads to enable and label its buttons.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
    Public Interface IWizardPanel
        Event OnNextEvent() '次へを押された場合に発生する
        Event OnBackEvent() '戻るを押された場合に発生する
        ''' <summary>
        ''' Carries no arguments, so a listener must re-read EnableNext, EnableBack and EnableCancel
        ''' to learn the new state.
        ''' </summary>
        Event OnButtonEnableChanged()
        Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As CDeviceManagementInfo) '端末情報に変更があった場合
        Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        Property WizardSetting() As CWizardSetting
        Function DoCancel() As Boolean      'キャンセル
        ''' <summary>
        ''' Back has no matching Do method here; it is reported only through OnBackEvent.
        ''' </summary>
        Function DoNext() As Boolean        '次へ

        ReadOnly Property EnableNext() As Boolean
        ReadOnly Property EnableBack() As Boolean
        ReadOnly Property EnableCancel() As Boolean

        ReadOnly Property CaptionNext() As String
        ReadOnly Property CaptionCancel() As String
        ReadOnly Property CaptionTitle() As String
        ReadOnly Property NextButtonToolTip() As String

        ''' <summary>
        ''' Takes no arguments and returns nothing.
        ''' </summary>
        Sub AddColonMark()
    End Interface
End Namespace
