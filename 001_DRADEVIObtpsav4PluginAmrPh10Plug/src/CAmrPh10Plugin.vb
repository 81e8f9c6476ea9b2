' Device plugin that the host drives through AbstractDevicePlugin overrides: it opens the device
' form, reports which devices it targets, saves local files and converts a stored device file into
' older data-object versions. The form path runs CMfpLoadControl, takes the management info back
' from the resulting FDeviceView and then initialises Validater from it. That info is kept in
' m_TargetDeviceManagementInfo. The form load and a successful ConfirmAdmin replace it, and
' local-file saving and the bulk-copy source task read it. Target devices come from an XML file
' under the application folder, with a built-in list used when that file cannot be read.
Imports System.Xml
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports SystemControl = DRADEVIO.bt.psa.v2.Library
Imports MyCmn = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MyGui = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI

''' <summary>
''' デバイスプラグインクラス(デバイスと通信してデータを収集するプラグイン)
''' C280
''' </summary>
''' <remarks></remarks>
Public Class CAmrPh10Plugin
    Inherits v2.Plugin.InterfaceDefine.AbstractDevicePlugin

#Region "メソッド"

    ''' <summary>
    ''' 各機種で GUI起動時の処理を実装してください。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>例）　機種個別フォームの生成、ロード処理</remarks>
    Protected Overrides Function GetDeviceInfoFormImpl() As Form
        '新規作成時に空のLogファイルを作成する
        MyCmn.CResource.CreateLogFile("")

        '2010/03/02 Start 引数変更（DeviceManagementInfoパス）
        Dim loadControl As New MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)
        ' FirstLoadDeviceSetting yields the device form or Nothing; on Nothing the state update
        ' below is skipped and Nothing goes back to the host.
        Dim frmMain As Form = loadControl.FirstLoadDeviceSetting
        If frmMain IsNot Nothing Then
            ' DirectCast requires the form to be an FDeviceView and throws InvalidCastException
            ' otherwise; the form's management info then replaces the plugin's own, so later calls
            ' see what the form loaded.
            Dim deviceView As MyGui.Main.FDeviceView = DirectCast(frmMain, MyGui.Main.FDeviceView)
            m_TargetDeviceManagementInfo = deviceView.TargetDeviceManagementInfo
            '2010/04/01 Start
            With m_TargetDeviceManagementInfo
                ' Validater is initialised only after the form load, from the replaced info, so it
                ' receives the market area, local-file flag and host address the form ended up
                ' with.
                Define.Validater.Init(DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
            '2010/04/01 End
        End If

        Return frmMain
        '2010/03/02 End 引数変更（DeviceManagementInfoパス）
    End Function

    ''' <summary>
    ''' プラグインがターゲットとしてる機器(プロダクトID)を返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        'プラグインがターゲットとしてる機器(プロダクトID)を返す
        Return GetTargetDeviceCollection()

    End Function

    ''' <summary>
    ''' ローカルファイル入出力
    ''' </summary>
    ''' <param name="loadFilename"></param>
    ''' <param name="loadCryptoKey"></param>
    ''' <param name="saveFileName"></param>
    ''' <param name="saveCryptoKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' Delegates wholly to CLocalFileConctol, passing the plugin's current management info and
        ' help folder; its Boolean result is passed straight back.
        Return MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)
    End Function

    ''' <summary>
    ''' Fills the combobox with three market areas, each item pairing a fixed key (Japan,
    ''' NorthAmerica, Europe) with display text looked up through CResource.
    ''' </summary>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As ComboBox) As ArrayList
        Dim sourceList As New ArrayList

        '初期化
        sourceList.Add(New SystemControl.Combo.CComboBoxListItem("Japan", MyCmn.CResource.GetResource("MarketArea.Japan", "", "")))
        sourceList.Add(New SystemControl.Combo.CComboBoxListItem("NorthAmerica", MyCmn.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        sourceList.Add(New SystemControl.Combo.CComboBoxListItem("Europe", MyCmn.CResource.GetResource("MarketArea.Europe", "", "")))

        ' DataSource is set first and the member names after it, so the combobox shows each item's
        ' DisplayMember and reports its ValueMember as SelectedValue; both names must match
        ' properties of CComboBoxListItem.
        _targetCombobox.DataSource = sourceList
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

        ' The result reaches the caller only through the combobox; the returned ArrayList is
        ' always Nothing.
        Return Nothing
    End Function

    '============================================================================================================'
    '============================================================================================================'
    ' ここより下各機器で必ず、インプリメントしてください。'
    '============================================================================================================'
    '============================================================================================================'

#Region "オーバーライドするべきメソッド"
#Region "MainMemu"

    '2010/05/01 Start
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
        ' The control is built from the current management info and the log folder; Execute runs
        ' with the given password and its Boolean result is what this method returns.
        Dim confirmAdminControl As New MainControl.CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)
        Dim retVal As Boolean = confirmAdminControl.Execute(password)
        ' Only on success does the plugin take the control's management info (via Copy); on
        ' failure its stored info is left as it was.
        If retVal Then
            m_TargetDeviceManagementInfo = confirmAdminControl.DeviceManagementInfo.Copy
        End If
        Return retVal
    End Function
    '============================================================================================================'
    '============================================================================================================'
    '以下をオーバーライドしない場合は、すべての機種のすべてのアドレスブックへの変更が有効となります。'
    '============================================================================================================'
    '============================================================================================================'

    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
    End Function
    '機器時刻
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean
    End Function

    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean
    End Function

#End Region

#End Region

    ''' <summary>
    ''' 【必須】機器情報（V23オブジェクト）に変換して返します。(アドレス帳プラグイン用)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.CDevice

        '暗号キーがLocalファイル設定されている為パラメータのキーは無視
        Dim V41Device As v4.DataObjectV41.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        ' Converts the V4.1 device read from the file to the V2.0 object in one step; the B02
        ' device data is converted by its own call and assigned onto the result, replacing
        ' whatever DeviceToV20 set there.
        Dim V20Device As v2.DataObject.CDevice = v4.DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DeviceToV20(V41Device)
        V20Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DataDataToV20(V41Device.DeviceDataB02)
        Return V20Device
    End Function

    ''' <summary>
    ''' 【必須】機器情報（最新版）に変換して返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.IDevice()

        '暗号キーがLocalファイル設定されている為パラメータのキーは無視
        Dim V41Device As v4.DataObjectV41.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        '変換後の最新機器情報
        Dim V401Device As v4.DataObjectV401.CDevice = v4.DataConvertV41.UnityToUnity.V41toV401.CConvertDevice.DeviceToV401(V41Device)
        ' Every version below follows the same two-step pattern: convert the device, then convert
        ' its DeviceDataB02 and assign it separately.
        V401Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V41toV401.CConvertDevice.DataDataToV401(V41Device.DeviceDataB02)
        ' V401, V345, V34 and V322 are each converted directly from the V4.1 source.
        Dim V345Device As v4.DataObjectV345.CDevice = v4.DataConvertV41.UnityToUnity.V41toV345.CConvertDevice.DeviceToV345(V41Device)
        V345Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V41toV345.CConvertDevice.DataDataToV345(V41Device.DeviceDataB02)

        '2010/03/04 Start
        Dim V34Device As v4.DataObjectV34.CDevice = v4.DataConvertV41.UnityToUnity.V41toV34.CConvertDevice.DeviceToV34(V41Device)
        V34Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V41toV34.CConvertDevice.DataDataToV34(V41Device.DeviceDataB02)
        Dim V322Device As v4.DataObjectV322.CDevice = v4.DataConvertV41.UnityToUnity.V41toV322.CConvertDevice.DeviceToV322(V41Device)
        V322Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V41toV322.CConvertDevice.DataDataToV322(V41Device.DeviceDataB02)

        ' From here the chain is stepwise: V34 to V40, V40 to V32, V32 to V31, V31 to V30, then
        ' V30 to both V20 and V23. Each older object therefore depends on the one converted just
        ' before it, and a change in an earlier step carries down.
        Dim V40Device As v4.DataObjectV40.CDevice = v4.DataConvertV41.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(V34Device)
        V40Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(V34Device.DeviceDataB02)
        Dim V32Device As v3.DataObjectV32.CDevice = v4.DataConvertV41.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V40Device)
        V32Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V40Device.DeviceDataB02)
        '2010/03/04 End

        Dim V31Device As v3.DataObjectV31.CDevice = v4.DataConvertV41.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(V32Device)
        V31Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(V32Device.DeviceDataB02)
        Dim V30Device As v3.DataObjectV30.CDevice = v4.DataConvertV41.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31Device)
        V30Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31Device.DeviceDataB02)
        Dim V20Device As v2.DataObject.CDevice = v4.DataConvertV41.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(V30Device)
        V20Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(V30Device.DeviceDataB02)
        Dim V23Device As v2.DataObjectV23.CDevice = v4.DataConvertV41.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30Device)
        V23Device.DeviceDataB02 = v4.DataConvertV41.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30Device.DeviceDataB02)

        '2010/03/04 Start mod
        Dim deviceArray(10) As v2.DataObject.IDevice
        ' Array order: index 0 is the V4.1 source, then V401, V345, V34, V322, V40, V31, V30, V23
        ' and V20; V32 is built only as a step toward V31 and is not placed in the array.
        deviceArray(0) = V41Device
        deviceArray(1) = V401Device
        deviceArray(2) = V345Device
        deviceArray(3) = V34Device
        deviceArray(4) = V322Device
        deviceArray(5) = V40Device
        deviceArray(6) = V31Device
        deviceArray(7) = V30Device
        deviceArray(8) = V23Device
        deviceArray(9) = V20Device
        Return deviceArray

    End Function


    ''' <summary>
    ''' LastAccessDateを更新します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

        ' Stamps LastAccessDate on up to four load configs and saves only if at least one was
        ' stamped. DeviceInfo is stamped whenever the device is not local-file managed. Security,
        ' ShortCutAddressBook and AddressBook are stamped when DoLoad is set and either the config
        ' loads Only_When_Offline or the device is local-file managed.
        Dim changeFlag As Boolean = False
        ' One timestamp is taken up front, so every config stamped in this call gets the same
        ' value.
        Dim datetimeNow As DateTime = Now()

        ' デバイス情報取得時刻を更新したら更新フラグをON
        If objDeviceManagementInfo.IsLocalFileManagement = False Then
            ' Applies only to devices not managed by local file; a local-file-managed device never
            ' gets its DeviceInfo stamp updated here.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.DeviceInfo).LastAccessDate = datetimeNow
            changeFlag = True
        End If

        Dim systemLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _
                        objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Security)

        Dim addressLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressBook)

        Dim abbrLoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ShortCutAddressBook)

        ' Example: DoLoad True with a LoadOption other than Only_When_Offline leaves Security
        ' unstamped on a device not managed by local file, but the same config on a
        ' local-file-managed device is stamped.
        If systemLoadConfig.DoLoad Then
            If systemLoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Only_When_Offline OrElse _
                 objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Security).LastAccessDate = datetimeNow
                changeFlag = True
            End If
        End If

        ' LastAccessDateを更新する場合は、objDeviceManagementInfo.LoadConfigList配下の該当Functionのプロパティを更新してください。

        ' アドレス帳
        If abbrLoadConfig.DoLoad Then
            ' ShortCutAddressBook is checked before AddressBook under the same rule as Security;
            ' the order does not change the result, since each branch sets only its own date and
            ' the flag.
            If abbrLoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Only_When_Offline OrElse _
                        objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ShortCutAddressBook).LastAccessDate = datetimeNow
                changeFlag = True
            End If
        End If

        If addressLoadConfig.DoLoad Then
            If addressLoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Only_When_Offline OrElse _
                        objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressBook).LastAccessDate = datetimeNow
                changeFlag = True
            End If
        End If

        '変更があった場合はDBへ保存
        If changeFlag Then
            ' Reports objDeviceManagementInfo.Copy through NotifyChangeDeviceManagement; the
            ' caller's ByRef object also keeps the new dates, since they were set on it directly
            ' above.
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If

    End Sub

#End Region

#Region "GUI"
    ''' <summary>
    ''' オフラインでパスワードを確認して管理者状態に遷移する場合に返信するタスクを生成してください。
    ''' </summary>
    ''' 機種個別ダイアログを実装せず管理者パスワードのみでパスワードを確認する場合はオーバーライドしてください。
    ''' <returns></returns>
    ''' <remarks>固定で以下の実装となります。<br/>
    ''' Dim TaskInstance As IExecutableTask<br/>
    ''' Return TaskInstance</remarks>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
    End Function
    '2010/05/01 End

#Region "コマンド（容量）"
    ''' <summary>
    ''' Builds the bulk-copy source load task from the plugin's log folder, data folder and
    ''' CryptoKey together with the given log file name.
    ''' </summary>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Dim TaskInstance As New v4.SdkLibV41.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' DirectCast turns the Copy result into a CDeviceManagementInfo and throws
        ' InvalidCastException if it is another type.
        TaskInstance.DeviceManagementInfo = DirectCast(TargetDeviceManagementInfo.Copy, v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Return TaskInstance
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        'BulkCopyDestinationConfirmTaskTaskは使用されない見込みとしていますが、ここで実装する時は、まえ実装されていたことはc280pluginと同じのため、複写できます。
        Return Nothing
    End Function


    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As v2.DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' プラグインが対象としてる機種一覧を返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Plugin.xmlが読み込めない場合は既定の機種一覧を返します。</remarks>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim deviceKeys As New CDeviceKeyCollection
        ' The file is looked up under the application's startup folder at
        ' plugins\PSDA\runtime\plugins\AmrPh10Plugin.xml; ReadPluginXml returns Nothing on any
        ' load or parse failure, which selects the built-in list below.
        deviceKeys = ReadPluginXml(System.IO.Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") & "\AmrPh10Plugin.xml")
        ' Only Nothing triggers the fallback: a readable file with no SysObjectId entries yields
        ' an empty collection, and that empty collection is returned as is.
        If deviceKeys Is Nothing Then
            deviceKeys = New CDeviceKeyCollection
            ' The built-in list holds 24 keys, all with version 4.0; each display name is
            ' registered under two sysObjectIds that differ in a single component.
            Dim deviceKey As New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.2.2", "4.0", "SYVOZA JALNEVO belneria C652")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.3.2", "4.0", "SYVOZA JALNEVO belneria C652")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.2.2", "4.0", "SYVOZA JALNEVO belneria C552")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.3.2", "4.0", "SYVOZA JALNEVO belneria C552")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.2.2", "4.0", "Generic 50C-2")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.3.2", "4.0", "Generic 50C-2")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.2.2", "4.0", "Generic 45C-3")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.3.2", "4.0", "Generic 45C-3")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.48.2.1", "4.0", "SYVOZA JALNEVO belneria C452")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.48.3.1", "4.0", "SYVOZA JALNEVO belneria C452")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.48.2.1", "4.0", "Generic 45C-5")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.48.3.1", "4.0", "Generic 45C-5")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.49.2.1", "4.0", "SYVOZA JALNEVO belneria C360")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.49.3.1", "4.0", "SYVOZA JALNEVO belneria C360")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.50.2.1", "4.0", "SYVOZA JALNEVO belneria C280")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.50.3.1", "4.0", "SYVOZA JALNEVO belneria C280")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.57.2.1", "4.0", "SYVOZA JALNEVO belneria C220")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.57.3.1", "4.0", "SYVOZA JALNEVO belneria C220")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.49.2.1", "4.0", "Generic 36C-1")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.49.3.1", "4.0", "Generic 36C-1")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.50.2.1", "4.0", "Generic 28C-1")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.50.3.1", "4.0", "Generic 28C-1")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.57.2.1", "4.0", "Generic 22C-1")
            deviceKeys.Add(deviceKey.Copy)
            deviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.57.3.1", "4.0", "Generic 22C-1")
            deviceKeys.Add(deviceKey.Copy)
        End If
        Return deviceKeys
    End Function

    ''' <summary>
    ''' 継承クラスで非定型設定の処理を実装してください。
    ''' </summary>
    ''' <param name="_func"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CanOperateFunctionEx(ByVal _func As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
        ' The answer depends only on _func: 機能追加画面 is the one function reported as operable, and
        ' every other value gives False.
        Select Case _func
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.機能追加画面
                Return True
        End Select

        Return False
    End Function

#End Region

#Region "アドレス帳プラグイン"

#End Region

#End Region


#Region "私用関数"

#End Region

    ' Read The Plugin.xml
    ''' <summary>
    ''' Read the xmlfile and return the list
    ''' </summary>
    ''' <param name="_FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As CDeviceKeyCollection
        '対象機種一覧を取得します。

        Dim Doc As New XmlDocument
        Dim SysobjectIDs As XmlNode
        Dim ThisSysObjectId As XmlNode
        Dim MySysChildDeviceData As XmlNode
        Dim AttributeList As XmlAttributeCollection
        Dim FirmVerion As Integer
        Dim SysId As String
        Dim Version As String
        Dim DisplayName As String
        Dim InstanceDeviceKey As CDeviceKey
        Dim DeviceKeys As New CDeviceKeyCollection

        ' With no XmlResolver, Load does not fetch external resources such as DTDs or external
        ' entities referenced by the file.
        Doc.XmlResolver = Nothing

        SysId = ""
        Version = ""
        DisplayName = ""
        ' FirmVerion is used as a running index: it counts the SysObjectId elements handled so far
        ' and selects the matching version and display-name nodes.
        FirmVerion = 0

        Try
            ' Any exception from here on, such as a missing file, malformed XML or an absent node,
            ' is caught below and makes the whole result Nothing.
            Doc.Load(_FileName)
            SysobjectIDs = Doc.DocumentElement

            ' Only children of the root named SysObjectIds are scanned, and within them only
            ' elements named SysObjectId; all other nodes are skipped.
            For Each MySysChildDeviceData In SysobjectIDs.ChildNodes
                If MySysChildDeviceData.Name = "SysObjectIds" Then
                    For Each ThisSysObjectId In MySysChildDeviceData.ChildNodes

                        If ThisSysObjectId.Name = "SysObjectId" Then
                            AttributeList = ThisSysObjectId.Attributes
                            Dim myAttr As XmlAttribute
                            ' Scans every attribute for one named exactly Id, with case-sensitive
                            ' matching; if more than one matches, the last one wins.
                            For Each myAttr In AttributeList
                                If myAttr.Name.Equals("Id") Then
                                    SysId = myAttr.InnerText
                                    'plugin.xmlのsysObjectIdを取得し、CDeviceKey変数にそれぞれの値を代入する
                                End If
                            Next

                            ' The //FirmwareVersion and //DeviceDisplayName queries search the
                            ' whole document, not this element, and are indexed by the SysObjectId
                            ' count, so the nth SysObjectId takes the nth such node in document
                            ' order. Example: with Ids A and B and versions 4.0 then 4.1, A gets
                            ' 4.0 and B gets 4.1. With fewer such nodes than SysObjectId elements,
                            ' Item returns Nothing and InnerText throws, so the method returns
                            ' Nothing.
                            Version = ThisSysObjectId.SelectNodes("//FirmwareVersion").Item(FirmVerion).InnerText
                            DisplayName = ThisSysObjectId.SelectNodes("//DeviceDisplayName").Item(FirmVerion).InnerText
                            InstanceDeviceKey = New CDeviceKey(SysId, Version, DisplayName)
                            DeviceKeys.Add(InstanceDeviceKey.Copy)

                            ' Advanced only for SysObjectId elements, which keeps the index
                            ' aligned with the version and name nodes read above.
                            FirmVerion = FirmVerion + 1
                        End If
                    Next
                End If
            Next
        Catch oEx As Exception
            ' A failure discards any keys already collected, so the caller gets either the full
            ' list or Nothing, never part of one.
            DeviceKeys.Clear()
            DeviceKeys = Nothing
        End Try

        Return DeviceKeys
    End Function


End Class
