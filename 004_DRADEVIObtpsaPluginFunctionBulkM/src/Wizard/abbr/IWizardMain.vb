' Declares what the abbr wizard host offers to its pages. Shared device data and settings pass
' through it: management info, device list, maintenance device, settings path, options and the
' IncludePKIDevice and ContinueFlag flags. It also exposes the navigation buttons, title label,
' tooltip, log folder, help names, and a FileImport call with an event that takes the same
' parameters.
Namespace Wizard.abbr

    Public Interface IWizardMain

        Property DeviceManagementInfoCollection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection

        Property DeviceList() As DRADEVIO.bt.psa.v3.DataObjectV30B.CDeviceList


        Property MaintenanceDevice() As MaintenanceData.CMaintenanceDevice

        Property DeviceListSettingPath() As String

        Property ContinueFlag() As Boolean

        Property IncludePKIDevice() As Boolean

        ReadOnly Property DeviceListSetting() As DRADEVIO.bt.psa.v2.Library.AppSetting.CAppGuiSetting

        ''' <summary>
        ''' The buttons are read-only references, so a page can change a button's state but cannot
        ''' replace the button the host holds.
        ''' </summary>
        ReadOnly Property WizrardNextButton() As Button

        ReadOnly Property WizrardBackButton() As Button

        ReadOnly Property WizrardCancelButton() As Button


        ReadOnly Property TitleLabel() As Label

        ReadOnly Property LogFolder() As String

        Property AppOption() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

        ReadOnly Property ControlToolTip() As ToolTip

        '-----------------------------------------------------------------------------------
        'Added on 10-Oct-2011 for CS00006629+CS00006381
        '-----------------------------------------------------------------------------------
        ReadOnly Property HelpName() As String

        ReadOnly Property HelpKeyword() As String
        'End of addition for CS00006629+CS00006381
        '-----------------------------------------------------------------------------------


        Sub FileImport(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)

        ''' <summary>
        ''' The parameters match FileImport's. Because objResult is ByRef, a handler can pass a
        ''' different result object back to the code that raises the event.
        ''' </summary>
        Event OnImportExecute(objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)
    End Interface
End Namespace
