' Declares what the user wizard host offers to its pages. It covers device data and settings,
' navigation buttons, title label, tooltip, log folder, help names, app options, and a FileImport
' call with a matching event. Like the track host it has TemplateFileName, but it has neither
' TrackTypeIsPasswordOnly nor IncludePKIDevice.
Namespace Wizard.user

    Public Interface IWizardMain

        Property DeviceManagementInfoCollection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection
        ''' <summary>
        ''' 端末リストを取得・設定
        ''' </summary>
        Property DeviceList() As DRADEVIO.bt.psa.v3.DataObjectV30B.CDeviceList

        ''' <summary>
        ''' メンテナンスデータ取得・設定
        ''' </summary>
        Property MaintenanceDevice() As MaintenanceData.CMaintenanceDevice

        ''' <summary>
        ''' 端末リストファイルパス（のちほどデータ保持は端末リスト等に移動）取得・設定
        ''' </summary>
        Property DeviceListSettingPath() As String

        Property TemplateFileName() As String

        Property ContinueFlag() As Boolean

        ReadOnly Property DeviceListSetting() As DRADEVIO.bt.psa.v2.Library.AppSetting.CAppGuiSetting

        ''' <summary>
        ''' These are read-only references, so pages can change a button's state but not replace it.
        ''' </summary>
        ReadOnly Property WizrardNextButton() As Button

        ReadOnly Property WizrardBackButton() As Button

        ReadOnly Property WizrardCancelButton() As Button


        ReadOnly Property TitleLabel() As Label

        ReadOnly Property LogFolder() As String


        ReadOnly Property ControlToolTip() As ToolTip

        ReadOnly Property HelpName() As String

        ReadOnly Property HelpKeyword() As String

        Property AppOption() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

        ''' <summary>
        ''' The parameters match FileImport's. Because objResult is ByRef, a handler can replace the
        ''' result the raiser reads afterwards.
        ''' </summary>
        Event OnImportExecute(objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)

        Sub FileImport(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)

    End Interface
End Namespace
