' Implements a device plugin on top of AbstractDevicePlugin for a fixed list of device models,
' plus an enum of function tree node kinds. The inherited m_TargetDeviceManagementInfo is shared
' state: the device info screen and a successful admin confirmation both replace it. Local file
' saving, bulk copy task creation and last access stamping all read it. Stored device data is read
' as the V40 object model and stepped down through older data object versions to reach V2-level
' formats. The supported model keys are built from a base list, and each object ID gets a ".B"
' suffix before the host sees it.
Option Strict Off
Option Explicit On
Imports System
Imports System.Collections
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Communication
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ExecutableTask

Public Class CiOpPh10PluginTypes
    ''' <summary>
    ''' No member sets an explicit value, so PanelTypeNone is 0, DeviceInfoRootType is 1, and so on
    ''' in declaration order. Inserting a member anywhere but the end renumbers every member after
    ''' it.
    ''' </summary>
    Public Enum FunctionTreeNodeType
        PanelTypeNone
        DeviceInfoRootType
        DeviceSystemType
        DeviceCounterType
        AuthRootType
        AuthAccountType
        AuthUserType
        AddressRootType
        AddressSpeedDialType
        AddressGroupType
        AddressProgramType
        AddressTitleType
        AddressTextType
        AddressPrefixSuffixType
        BoxRootType
        AdminRootType
        AdminOnLineSupportType
        AdminScanType
        AdminFaxRootType
        AdminFaxMultiLineType
        AdminSecurityRootType
        AdminPowerManageRootType
        AdminSleepSettingType
        AdminWeeklySettingType
        AdminOperatingDaySettingType
        AdminNetworkRootType
        AdminDnsType
        AdminRawType
        AdminIpFilterRootType
        AdminIpFilterAdmissionType
        AdminIpFilterRejectionType
        AdminNetWareType
        AdminIppType
        AdminFtpType
        AdminSnmpType
        AdminSmbType
        AdminAppleTalkType
        AdminBonjourType
        AdminLdapType
        AdminLdapServer1Type
        AdminLdapServer2Type
        AdminLdapServer3Type
        AdminLdapServer4Type
        AdminLdapServer5Type
        AdminEMailSmtpType
        AdminEMailPopType
        AdminTcpSocketType
        AdminTimeCompensationType
        AdminAll
        AuthModeServerType
        AdminNetworkFaxSettingType
        AdminSmimeSettingType
        AdminEmailSmtpSettingType
        AdminReferenceGroupSettingType
        AdminIpV6AddressSettingType
        AdminIpSecSettingType
        AdminWebDavServerSettingType
        AdminWebDavSettingType
        AdminWebServiceSettingType
        AdminPrintServiceSettingType
        AdminScanServiceSettingType
        DeviceInOutputType
    End Enum

End Class

''' <summary>
''' Most overrides either delegate to MainControl or Communication classes, or return False or
''' Nothing. Those that work with device settings use m_TargetDeviceManagementInfo, and some replace
''' it with newer data.
''' </summary>
Public Class CiOpPh10Plugin
    Inherits v2.Plugin.InterfaceDefine.AbstractDevicePlugin

    ''' <summary>
    ''' 装置情報設定画面の生成
    ''' </summary>
    ''' <returns>生成した画面クラスの設定</returns>
    ''' <remarks>※メイン制御呼び出し</remarks>
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        CResource.CreateLogFile("")
        Dim deviceForm As Form
        ' The controller gets the current management info, the data, log and help folders, and
        ' this plugin. FirstLoadDeviceSetting returns either the form to show or Nothing.
        Dim controller As New CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)
        deviceForm = controller.FirstLoadDeviceSetting()
        ' Only when a form comes back is its management info adopted and Validater initialised
        ' from that info's market area, local-file flag and host address. The form must be a
        ' GUI.Main.FDeviceView, or DirectCast throws. When Nothing comes back, the stored info
        ' stays as it was, Validater is not touched, and Nothing is returned to the caller.
        If deviceForm Is Nothing = False Then
            Me.m_TargetDeviceManagementInfo = DirectCast(deviceForm, GUI.Main.FDeviceView).TargetDeviceManagementInfo
            With Me.m_TargetDeviceManagementInfo
                Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If

        Return deviceForm

    End Function

    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        ' Delegates to GetTargetDeviceCollection, so every key the host receives carries the ".B"
        ' object ID suffix.
        Return Me.GetTargetDeviceCollection()
    End Function

    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' Saving works on the plugin's current management info as set by the last device screen or
        ' admin confirmation. The Boolean from CLocalFileConctol is passed straight back.
        Dim result As Boolean = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, _
                                saveCryptoKey, Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)
        Return result
    End Function

    ''' <summary>
    ''' Set List to market area
    ''' </summary>
    ''' <param name="_targetCombobox"></param>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        ' Each item pairs a fixed key ("Japan", "NorthAmerica", "Europe") with display text looked
        ' up from resources. The combo box binds to the item properties named ValueMember and
        ' DisplayMember.
        Dim lst As New ArrayList

        lst.Add(New CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        lst.Add(New CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        lst.Add(New CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))

        _targetCombobox.DataSource = lst
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        ' The list reaches the caller only through the combo box's DataSource; the function result
        ' itself is always Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Admin認証実行クラス
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentForm"></param>
    Public Overrides Function ConfirmAdmin(ByVal password As String, _
                                            ByVal parentForm As System.Windows.Forms.Form) As Boolean

        ' The control works on the plugin's current management info. If Execute succeeds, the
        ' plugin keeps a Copy of the control's info. If it fails, the stored info is left
        ' unchanged.
        Dim cadmin As MainControl.CConfirmAdminControl = New CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, _
                                                            Me.LogFolderPath, Me)
        Dim result As Boolean = cadmin.Execute(password)
        If result Then
            Me.m_TargetDeviceManagementInfo = cadmin.DeviceManagementInfo.Copy()
        End If

        Return result
    End Function

    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, _
                            ByVal parentForm As System.Windows.Forms.Form) As Boolean

        Return False
    End Function

    ''' <summary>
    ''' 時計情報を取得する
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentform"></param>
    ''' <param name="outDateTime"></param>
    ''' <param name="outTimeZone"></param>
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As System.DateTime, ByRef outTimeZone As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' 時計情報の設定を行う
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentForm"></param>
    ''' <param name="_SetToLocalPc"></param>
    ''' <param name="_DateTime"></param>
    ''' <param name="_TimeZone"></param>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As System.DateTime, ByVal _TimeZone As String) As Boolean

        Return False

    End Function

    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As CDevice
        ' Reads the device as a V40 object using the given file and key, then converts it directly
        ' to V20. DeviceDataB02 is converted by its own call and assigned over whatever
        ' DeviceToV20 produced for that property.
        Dim newDeviceV40 As DataObjectV40.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        Dim newDeviceV20 As CDevice = DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DeviceToV20(newDeviceV40)
        newDeviceV20.DeviceDataB02 = DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DataDataToV20(newDeviceV40.DeviceDataB02)
        Return newDeviceV20
    End Function

    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()
        ' Each step converts in order V40 to V32, V32 to V31, and V31 to V30. V30 then feeds both
        ' the V20 and the V23 conversions. At every step the device and its DeviceDataB02 are
        ' converted by separate calls, and the second result is assigned onto the first.
        Dim newDeviceV40 As DataObjectV40.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        Dim newDeviceV32 As v3.DataObjectV32.CDevice = DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(newDeviceV40)
        newDeviceV32.DeviceDataB02 = DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(newDeviceV40.DeviceDataB02)
        Dim newDeviceV31 As v3.DataObjectV31.CDevice = DataConvertV40.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(newDeviceV32)
        newDeviceV31.DeviceDataB02 = DataConvertV40.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(newDeviceV32.DeviceDataB02)
        Dim newDeviceV30 As v3.DataObjectV30.CDevice = DataConvertV40.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(newDeviceV31)
        newDeviceV30.DeviceDataB02 = DataConvertV40.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(newDeviceV31.DeviceDataB02)
        Dim newDeviceV20 As CDevice = DataConvertV40.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(newDeviceV30)
        newDeviceV20.DeviceDataB02 = DataConvertV40.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(newDeviceV30.DeviceDataB02)
        Dim newDeviceV23 As v2.DataObjectV23.CDevice = DataConvertV40.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(newDeviceV30)
        newDeviceV23.DeviceDataB02 = DataConvertV40.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(newDeviceV30.DeviceDataB02)

        ' ret(4) declares five slots, indices 0 to 4. They are filled newest first: V40, V31, V30,
        ' V23, V20. The V32 object is only an intermediate step and is not returned.
        Dim ret(4) As IDevice
        ret(0) = newDeviceV40
        ret(1) = newDeviceV31
        ret(2) = newDeviceV30
        ret(3) = newDeviceV23
        ret(4) = newDeviceV20
        Return ret
    End Function

    ''' <summary>
    ''' Stamps last access dates on the load configuration entries and notifies device management
    ''' only if at least one entry changed. ConfirmAdmin is stamped only when the device is not
    ''' managed by local file. Authentication, Bookmark and UserBox are each stamped only when
    ''' DoLoad is set and either LoadOption is All or local file management is on. Example: with
    ''' local file management and Bookmark loaded with a partial option, Bookmark is stamped but
    ''' ConfirmAdmin is not.
    ''' </summary>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)

        Dim isNeedNotifyDeviceManagement As Boolean = False
        ' Now is read once, so every entry stamped in this call gets the identical time.
        Dim lastAccessDate As DateTime = Now
        If Not objDeviceManagementInfo.IsLocalFileManagement Then
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.ConfirmAdmin).LastAccessDate = lastAccessDate
            isNeedNotifyDeviceManagement = True
        End If

        Dim state As CLoadConfig = Nothing

        state = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
        If state.DoLoad Then
            If state.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).LastAccessDate = lastAccessDate
                isNeedNotifyDeviceManagement = True
            End If
        End If

        state = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Bookmark)
        If state.DoLoad Then
            If state.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Bookmark).LastAccessDate = lastAccessDate
                isNeedNotifyDeviceManagement = True
            End If
        End If

        state = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserBox)
        If state.DoLoad Then
            If state.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserBox).LastAccessDate = lastAccessDate
                isNeedNotifyDeviceManagement = True
            End If
        End If


        ' When nothing qualified, no notification is sent. Otherwise the result of Copy is passed
        ' rather than the caller's object.
        If isNeedNotifyDeviceManagement Then
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If

    End Sub


    ''' <summary>
    ''' get confirm admin task
    ''' </summary>
    ''' <remarks>if you not support confirm admin, please return nothing</remarks>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    '''  get bulk copy source device load task
    ''' </summary>
    ''' <remarks>if you not support bulk copy ,please return nothing</remarks>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        ' build task
        Dim task As CBulkCopySourceDeviceLoadTask = New CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' The task receives the result of Copy on the current management info rather than the
        ' plugin's own object. DirectCast throws if Copy returns anything but
        ' CDeviceManagementInfo.
        task.DeviceManagementInfo = DirectCast(Me.TargetDeviceManagementInfo.Copy, CDeviceManagementInfo)
        Return task
    End Function


    ''' <summary>
    ''' get bulk copy destination device confirm task
    ''' </summary>
    ''' <remarks>if you not support bulk copy confirm,please return nothing</remarks>
    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' get bulk copy write task
    ''' </summary>
    ''' <param name="_device">write device</param>
    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As CDevice, ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' 対象機種情報コレクションを返す。
    ''' </summary>
    Public Function GetTargetDeviceCollectionEx() As CDeviceKeyCollection
        ' Builds a new collection of 24 keys, each an object ID with "3.0" and a model name. IDs
        ' come in pairs that differ only in the .2. and .3. component, and both IDs in a pair map
        ' to the same name. Each key is added as a Copy.
        Dim result As CDeviceKeyCollection = New CDeviceKeyCollection
        Dim key As CDeviceKey
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3", "3.0", "DRADEVIO bizhub C550")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.25.3.3", "3.0", "DRADEVIO bizhub C550")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.27.2.3", "3.0", "DRADEVIO bizhub C650")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.27.3.3", "3.0", "DRADEVIO bizhub C650")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.28.2.3", "3.0", "DRADEVIO bizhub C451")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.28.3.3", "3.0", "DRADEVIO bizhub C451")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.27.2.3", "3.0", "Generic 50C-1")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.27.3.3", "3.0", "Generic 50C-1")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.25.2.3", "3.0", "Generic 45C-1")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.25.3.3", "3.0", "Generic 45C-1")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.28.2.3", "3.0", "Generic 45C-2")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.28.3.3", "3.0", "Generic 45C-2")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.29.2.2", "3.0", "DRADEVIO bizhub C353")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.29.3.2", "3.0", "DRADEVIO bizhub C353")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.30.2.2", "3.0", "DRADEVIO bizhub C253")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.30.3.2", "3.0", "DRADEVIO bizhub C253")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.31.2.2", "3.0", "DRADEVIO bizhub C203")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.31.3.2", "3.0", "DRADEVIO bizhub C203")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.29.2.2", "3.0", "Generic 35C-4")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.29.3.2", "3.0", "Generic 35C-4")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.30.2.2", "3.0", "Generic 25C-4")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.30.3.2", "3.0", "Generic 25C-4")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.31.2.2", "3.0", "Generic 20C-4")
        result.Add(key.Copy())
        key = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.31.3.2", "3.0", "Generic 20C-4")
        result.Add(key.Copy())
        Return result
    End Function

    ''' <summary>
    ''' 対象機種情報コレクションを返す。
    ''' </summary>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim result As CDeviceKeyCollection = New CDeviceKeyCollection

        ' The collection from GetTargetDeviceCollectionEx replaces the one just created. The loop
        ' then edits each key in place, appending ".B": for example,
        ' "1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3" becomes "1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3.B".
        ' Because Ex builds fresh keys on every call, repeated calls never stack suffixes.
        result = Me.GetTargetDeviceCollectionEx

        Dim key As CDeviceKey
        For Each key In result
            key.SysObjectId = key.SysObjectId & ".B"
        Next

        Return result
    End Function

End Class
