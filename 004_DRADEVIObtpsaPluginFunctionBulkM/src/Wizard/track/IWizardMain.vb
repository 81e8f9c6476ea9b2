' Declares what the track wizard host offers to its pages. It has the same device data, navigation
' controls, help names and import members as the abbr host. It adds TemplateFileName and
' TrackTypeIsPasswordOnly, and it has no IncludePKIDevice.
Namespace Wizard.track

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

        ReadOnly Property DeviceListSetting() As DRADEVIO.bt.psa.v2.Library.AppSetting.CAppGuiSetting

        ''' <summary>
        ''' These are read-only references, so a page may change how the buttons look or behave but
        ''' cannot swap them out.
        ''' </summary>
        ReadOnly Property WizrardNextButton() As Button

        ReadOnly Property WizrardBackButton() As Button

        ReadOnly Property WizrardCancelButton() As Button

        ReadOnly Property TitleLabel() As Label

        ReadOnly Property LogFolder() As String

        Property AppOption() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

        ReadOnly Property ControlToolTip() As ToolTip

        ''' <summary>
        ''' Unlike the controls, this flag is writable through the interface, so any holder can
        ''' change the track type the host keeps.
        ''' </summary>
        Property TrackTypeIsPasswordOnly() As Boolean

        ReadOnly Property HelpName() As String

        ReadOnly Property HelpKeyword() As String

        Property ContinueFlag() As Boolean

        ''' <summary>
        ''' The parameters match FileImport's. The ByRef objResult lets a handler hand back a
        ''' different result object.
        ''' </summary>
        Event OnImportExecute(objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)

        Sub FileImport(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest, ByRef objResult As v2.Library.FileImportLib.Data.CResult)

    End Interface
End Namespace
