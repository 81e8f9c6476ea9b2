' A device plugin that opens the device settings form, reports the device keys it serves, checks
' the admin password, saves local data files and converts them into older data formats, and stamps
' last access dates in device management info. The inherited m_TargetDeviceManagementInfo is the
' shared state. GetDeviceInfoFormImpl and ConfirmAdmin replace it with the object that a form or
' control hands back, and SaveLocalFile reads it. File conversion reads the current V3.4 data once
' and then runs a chain of converters, where each step takes the object built by an earlier step.
' The key list is built fresh on every call before a suffix is added to it, so the suffix never
' piles up. A second class holds the numbered enum of function tree node types.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin

''' <summary>
''' iOpPh20Pluginクラス：MFPからAbbrデータの情報を取得機能
''' </summary>
''' <remarks></remarks>
Public Class CiOpPh20Plugin
    Inherits DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AbstractDevicePlugin

#Region "コンストラクタ"
    ''' <summary>
    ''' iOpPh20Pluginクラスのコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

#End Region

#Region "オーバーライド関数"
    ''' <summary>
    ''' デバイスの設定情報を取得する機能
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        '2010/01/14 Ver.001 ログファイル作成処理を追加
        '初回ログを採取する為の処理
        Library.CResource.CreateLogFile("")

        Dim control As MainControl.CMfpLoadControl

        ' The loader gets the current management info, the data, log and help folder paths, and
        ' this plugin. It builds the first settings form from them, and FirstLoadDeviceSetting may
        ' return Nothing, which the check below handles.
        control = New MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False) 'LocalFileManagement

        Dim firstForm As System.Windows.Forms.Form
        firstForm = control.FirstLoadDeviceSetting()

        ' A returned form must be an FDeviceView, because CType throws InvalidCastException for
        ' any other form type. On Nothing, neither the field nor Validater is touched and Nothing
        ' is returned to the caller.
        If firstForm IsNot Nothing Then
            Me.m_TargetDeviceManagementInfo = CType(firstForm, GUI.Main.FDeviceView).TargetDeviceManagementInfo
            'Validater の初期化を追加する
            With Me.m_TargetDeviceManagementInfo
                ' This runs after the field is replaced on the line above, so Validater gets the
                ' market area, local file flag and host address held by the form's info, not the
                ' values held before this call.
                Define.Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If

        Return firstForm
    End Function

    ''' <summary>
    ''' データ取得先機種一覧を取得する機能
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetTargetKeyCollectionImpl() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' The keys returned here carry the ".C" suffix added in GetTargetDeviceCollection, not the
        ' bare identifiers that GetTargetDeviceCollectionEx builds.
        Return Me.GetTargetDeviceCollection() '従来の旧WBユニークメソッドに実装委譲
    End Function

    ''' <summary>
    ''' ローカルファイルを保存する機能
    ''' </summary>
    ''' <param name="loadFilename">ファイル名</param>
    ''' <param name="loadCryptoKey">暗号キー</param>
    ''' <param name="saveFileName">読込ファイル名</param>
    ''' <param name="saveCryptoKey">読込暗号キー</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' The save uses the management info held at the moment of the call, so it follows whatever
        ' GetDeviceInfoFormImpl or ConfirmAdmin last stored in the field.
        Return MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, Me.m_TargetDeviceManagementInfo, HelpFolderPath)
    End Function

    ''' <summary>
    ''' 対象ヴァリエーションをセットする機能
    ''' </summary>
    ''' <param name="_targetCombobox">対象コンボボックス</param>
    ''' <remarks></remarks>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        Dim ar As System.Collections.ArrayList
        ar = New System.Collections.ArrayList()
        ' Each item pairs a fixed value key with display text looked up under the resource key
        ' MarketArea.<key>, so the bound value is always one of the three fixed strings, whatever
        ' text the resources supply.
        ar.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", Library.CResource.GetResource("MarketArea.Japan", "", "")))
        ar.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", Library.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        ar.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", Library.CResource.GetResource("MarketArea.Europe", "", "")))

        ' Binding works by property name, so CComboBoxListItem must expose properties named
        ' ValueMember and DisplayMember; the combo box's selected value then comes from the chosen
        ' item's ValueMember property.
        _targetCombobox.DataSource = ar
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

    End Function

    ''' <summary>
    ''' 管理者認証する機能
    ''' </summary>
    ''' <param name="password">パスワード</param>
    ''' <returns>true:パスワード OK false::パスワードNG</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean

        ' The control checks the password against the current management info. On success, the
        ' plugin keeps the value of Copy() taken from the control's info after the check. On
        ' failure, the field is left exactly as it was.
        Dim ctl As New MainControl.CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        If (ctl.Execute(password) = True) Then
            Me.m_TargetDeviceManagementInfo = ctl.DeviceManagementInfo.Copy()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 管理者パスワードを変更する機能
    ''' </summary>
    ''' <param name="oldPassword">現在のパスワード</param>
    ''' <param name="newPassword">新しいパスワード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean

    End Function

    ''' <summary>
    ''' デバイスの現在時刻を取得する機能
    ''' </summary>
    ''' <param name="password">デバイスの管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="outDateTime">日時(通常時刻)</param>
    ''' <param name="outTimeZone">日時(タイムゾーン)</param>
    ''' <returns>取得の可否</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean

    End Function

    ''' <summary>
    ''' デバイスの時刻を設定する機能
    ''' </summary>
    ''' <param name="password">デバイスの管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="_SetToLocalPc"></param>
    ''' <param name="_DateTime">設定する時刻</param>
    ''' <param name="_TimeZone"> 990 INTEGER (-1000..1000DEFAULT (0))　</param>
    ''' <returns>True：デバイスの時刻の設定に成功した場合
    ''' false：デバイスの時刻の設定に失敗した場合</returns>
    ''' <remarks></remarks>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, _
                                                   ByVal parentForm As System.Windows.Forms.Form, _
                                                   ByVal _SetToLocalPc As Boolean, _
                                                   ByVal _DateTime As Date, _
                                                   ByVal _TimeZone As String) As Boolean

    End Function

    ''' <summary>
    ''' V2形式に変換する
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="cryptoKey">暗号キー</param>
    ''' <returns>V2形式データ</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        '・ファイルから現在（V3.4）のデータを読込み
        Dim dev As DataObjectV34.CDevice
        ' Reads the file with the given key into the current V3.4 object model. This method then
        ' converts straight to V2.0 with its own converter, while ConvertToAllDataFormat reaches
        ' V2.0 through V4.0, V3.2, V3.1 and V3.0.
        dev = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        '・V3.4からV2へ変換
        ' Device変換処理呼出し
        Dim resDev As DRADEVIO.bt.psa.v2.DataObject.CDevice
        ' The device fields and DeviceDataB02 are converted by separate calls. The data converter
        ' works on the source's DeviceDataB02, and its result is assigned over whatever
        ' DeviceToV20 put in that property.
        resDev = DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DeviceToV20(dev)

        ' Data変換処理呼出し
        resDev.DeviceDataB02 = DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DataDataToV20(dev.DeviceDataB02)

        '・V2のデータを返却
        Return resDev

    End Function

    ''' <summary>
    ''' 全てのデータフォーマットに変換する
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <param name="cryptoKey">暗号キー</param>
    ''' <returns>全データフォーマット（添え字０にV3.4、１にV3.2.2、２にV4.0、３にV3.1、４にV3.0、５にV2.3、６にV2.0のデータ）</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()
        ' VB declares the upper bound, so ret(6) gives indices 0 through 6, one slot for each of
        ' the seven formats filled in below.
        Dim ret(6) As IDevice

        '・ファイルから現在（V3.4）のデータを読込み
        Dim targetDeviceV34 As DataObjectV34.CDevice
        ' The file is read only once, and every other format is derived from this object, directly
        ' or through an intermediate result. The steps must keep their order: V3.2 needs the V4.0
        ' object, V3.1 needs V3.2, V3.0 needs V3.1, and both V2.0 and V2.3 need V3.0.
        targetDeviceV34 = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        '・V3.4からV3.2.2へ変換
        ' Device変換処理呼出し
        Dim deviceV322 As DataObjectV322.CDevice = DataConvertV34.UnityToUnity.V34toV322.CConvertDevice.DeviceToV322(targetDeviceV34)
        ' Data変換処理呼出し
        deviceV322.DeviceDataB02 = DataConvertV34.UnityToUnity.V34toV322.CConvertDevice.DataDataToV322(targetDeviceV34.DeviceDataB02)

        '・V3.4からV4.0へ変換
        ' Device変換処理呼出し
        Dim deviceV40 As DataObjectV40.CDevice = DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(targetDeviceV34)
        ' Data変換処理呼出し
        deviceV40.DeviceDataB02 = DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(targetDeviceV34.DeviceDataB02)

        '・V4.0からV3.2へ変換
        ' Device変換処理呼出し
        Dim deviceV32 As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice = DataConvertV34.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(deviceV40)
        ' Data変換処理呼出し
        deviceV32.DeviceDataB02 = DataConvertV34.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(deviceV40.DeviceDataB02)

        '・V3.2からV3.1へ変換
        ' Device変換処理呼出し
        Dim deviceV31 As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice = DataConvertV34.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(deviceV32)
        ' Data変換処理呼出し
        deviceV31.DeviceDataB02 = DataConvertV34.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(deviceV32.DeviceDataB02)

        '・V3.1からV3.0へ変換
        ' Device変換処理呼出し
        Dim deviceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = DataConvertV34.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(deviceV31)
        ' Data変換処理呼出し
        deviceV30.DeviceDataB02 = DataConvertV34.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(deviceV31.DeviceDataB02)

        '・V3.0からV2.0へ変換
        ' Device変換処理呼出し
        Dim deviceV20 As DRADEVIO.bt.psa.v2.DataObject.CDevice = DataConvertV34.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(deviceV30)
        ' Data変換処理呼出し
        deviceV20.DeviceDataB02 = DataConvertV34.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(deviceV30.DeviceDataB02)

        '・V3.0からV2.3へ変換
        ' Device変換処理呼出し
        Dim deviceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = DataConvertV34.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(deviceV30)
        ' Data変換処理呼出し
        deviceV23.DeviceDataB02 = DataConvertV34.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(deviceV30.DeviceDataB02)

        ' The V3.2 object made between V4.0 and V3.1 is not stored in the array and serves only as
        ' input to the V3.1 step. Slots 5 and 6 both come from the V3.0 object in slot 4, so a
        ' change to the V3.0 converter reaches all three.
        ret(0) = targetDeviceV34
        ret(1) = deviceV322
        ret(2) = deviceV40
        ret(3) = deviceV31
        ret(4) = deviceV30
        ret(5) = deviceV23
        ret(6) = deviceV20
        Return ret
    End Function

    ''' <summary>
    ''' LastAccessDateを通知する
    ''' </summary>
    ''' <param name="objDeviceManagementInfo">デバイス管理情報</param>
    ''' <remarks>ConfigListを元に変更が有れば反映する。</remarks>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)

        Dim panelSettingConfig As CLoadConfig
        Dim abbrConfig As CLoadConfig
        Dim addressConfig As CLoadConfig

        Dim b_changed As Boolean

        Dim ThisTime As DateTime

        b_changed = False
        ' Now is read once and reused, so every entry stamped in this call gets the same
        ' timestamp.
        ThisTime = Now

        ' SystemProperty is stamped only when the device is not under local file management. In
        ' that case b_changed becomes True at once, so a device that is not local always sends a
        ' notification, even when no other entry qualifies.
        If Not objDeviceManagementInfo.IsLocalFileManagement Then
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.SystemProperty).LastAccessDate = ThisTime
            b_changed = True
        End If

        ' panelsetting
        panelSettingConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.PanelSetting)
        ' Each of the three functions below is stamped only when DoLoad is set and either its
        ' LoadOption is PasswordOrNothing or the device is under local file management. For
        ' example, a local device with DoLoad True and any LoadOption gets a stamp, while a
        ' non-local device with DoLoad True and any other LoadOption gets none.
        If panelSettingConfig.DoLoad Then
            If panelSettingConfig.LoadOption = ELoadOption.PasswordOrNothing OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.PanelSetting).LastAccessDate = ThisTime
                b_changed = True
            End If
        End If

        ' abbr
        addressConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressBook)
        ' addressConfig is read once for the test, and the stamp is written through a new
        ' ItemByFunction lookup of the same AddressBook function.
        If addressConfig.DoLoad Then
            If addressConfig.LoadOption = ELoadOption.PasswordOrNothing OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressBook).LastAccessDate = ThisTime
                b_changed = True
            End If
        End If

        ' userauth 
        abbrConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuthentication)
        ' Here abbrConfig holds the UserAuthentication entry, and the same DoLoad and LoadOption
        ' rule applies as for the two entries above.
        If abbrConfig.DoLoad Then
            If abbrConfig.LoadOption = ELoadOption.PasswordOrNothing OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuthentication).LastAccessDate = ThisTime
                b_changed = True
            End If
        End If

        ' Example: a local device whose three entries all have DoLoad False leaves b_changed
        ' False, so nothing is sent. Otherwise NotifyChangeDeviceManagement gets the value of
        ' Copy(), while the ByRef argument also keeps the new dates for the caller.
        If b_changed = True Then
            ' objDeviceManagementInfoの編集内容をセーブする
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy())
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing, so no task object is supplied for admin confirmation without a form.
    ''' </summary>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Dim ret As SdkLibV34.ExecutableTask.CBulkCopySourceDeviceLoadTask
        ' The task is built from this plugin's log folder, the caller's log file name, the data
        ' folder and CryptoKey. It is given the value returned by
        ' TargetDeviceManagementInfo.Copy(), cast to CDeviceManagementInfo, rather than the
        ' plugin's own object.
        ret = New SdkLibV34.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        ret.DeviceManagementInfo = CType(TargetDeviceManagementInfo.Copy(), CDeviceManagementInfo)
        Return ret
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DRADEVIO.bt.psa.v2.DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
        '書込み不可。
        Return Nothing
    End Function

#End Region

#Region "非オーバーライド関数"

    ''' <summary>
    ''' データ取得機種一覧表
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>暫定</remarks>
    Public Function GetTargetDeviceCollectionEx() As CDeviceKeyCollection
        ' Builds 24 keys, all with version "3.0", in pairs. Each name appears twice, with
        ' identifiers that differ only in the second-to-last component, 2 against 3. A new
        ' collection and new key objects are made on every call, and GetTargetDeviceCollection
        ' relies on this because it edits the returned keys in place.
        Dim result As New CDeviceKeyCollection

        Dim deviceKey As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3", "3.0", "DRADEVIO bizhub C550")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.25.3.3", "3.0", "DRADEVIO bizhub C550")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.27.2.3", "3.0", "DRADEVIO bizhub C650")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.27.3.3", "3.0", "DRADEVIO bizhub C650")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.28.2.3", "3.0", "DRADEVIO bizhub C451")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.28.3.3", "3.0", "DRADEVIO bizhub C451")
        result.Add(deviceKey.Copy())

        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.27.2.3", "3.0", "Generic 50C-1")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.27.3.3", "3.0", "Generic 50C-1")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.25.2.3", "3.0", "Generic 45C-1")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.25.3.3", "3.0", "Generic 45C-1")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.28.2.3", "3.0", "Generic 45C-2")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.28.3.3", "3.0", "Generic 45C-2")
        result.Add(deviceKey.Copy())

        ' The first twelve identifiers end in .3 and the twelve from here on end in .2, so a new
        ' entry has to match the ending of its group.
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.29.2.2", "3.0", "DRADEVIO bizhub C353")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.29.3.2", "3.0", "DRADEVIO bizhub C353")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.30.2.2", "3.0", "DRADEVIO bizhub C253")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.30.3.2", "3.0", "DRADEVIO bizhub C253")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.31.2.2", "3.0", "DRADEVIO bizhub C203")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.31.3.2", "3.0", "DRADEVIO bizhub C203")
        result.Add(deviceKey.Copy())

        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.29.2.2", "3.0", "Generic 35C-4")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.29.3.2", "3.0", "Generic 35C-4")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.30.2.2", "3.0", "Generic 25C-4")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.30.3.2", "3.0", "Generic 25C-4")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.31.2.2", "3.0", "Generic 20C-4")
        result.Add(deviceKey.Copy())
        deviceKey = New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.31.3.2", "3.0", "Generic 20C-4")
        result.Add(deviceKey.Copy())

        Return result
    End Function

    ''' <summary>
    ''' データ取得機種一覧表
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>暫定</remarks>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim result As New CDeviceKeyCollection

        result = Me.GetTargetDeviceCollectionEx()

        ' Each key's SysObjectId gets ".C" appended in place, for example
        ' 1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3 becomes 1.3.6.1.4.1.18334.1.1.1.2.1.25.2.3.C.
        ' GetTargetDeviceCollectionEx returns fresh keys on each call, so calling this method
        ' twice never yields ".C.C".
        For Each key As CDeviceKey In result
            key.SysObjectId = key.SysObjectId + ".C"
        Next key

        Return result

    End Function

#End Region
End Class

Public Class CiOpPh20PluginTypes
    Enum FunctionTreeNodeType
        ''' <summary>
        ''' Values follow position: PanelTypeNone is 0 and each later member is one more than the
        ''' one before, so DeviceInfoRootType is 1 and DeviceSystemType is 2. Inserting a member
        ''' anywhere but the end shifts every value after it, which matters wherever these numbers
        ''' are stored or compared.
        ''' </summary>
        PanelTypeNone = 0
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
        AdminRawType                                'RAWプリント帳票に関する設定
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
        ''' <summary>
        ''' AdminAll is an ordinary member of the sequence, not a combined flag, and its position
        ''' gives it the value 48.
        ''' </summary>
        AdminAll
        AuthModeServerType
        AdminNetworkFaxSettingType                  '追加：ネットワークファクス設定　　v3.1
        AdminSmimeSettingType                       '追加：S/MIMEオプション設定　　v3.1
        AdminEmailSmtpSettingType                   '追加：E-mail/SMTPオプション設定　　v3.1
        AdminReferenceGroupSettingType              '追加：Reference/Groupオプション設定　　v3.1
        AdminIpV6AddressSettingType                 '追加：IPv6オプション設定　　v3.1
        AdminIpSecSettingType                       '追加：IPSecオプション設定　　v3.1
        AdminWebDavServerSettingType                '追加：WebDavサーバオプション設定　　v3.1
        AdminWebDavSettingType                      '追加：WebDavクライントオプション設定　　v3.1
        AdminWebServiceSettingType                  '追加：WebServiceオプション設定　　v3.1
        AdminPrintServiceSettingType                '追加：PrintServiceオプション設定　　v3.1
        AdminScanServiceSettingType                 '追加：ScanServiceオプション設定　　v3.1
        DeviceInOutputType                          ' Device入出力画面用
        ''' <summary>
        ''' As the 63rd member counted from 0, this one has the value 62, and a new member added
        ''' below it would take 63 without changing any existing value.
        ''' </summary>
        AuthDeviceInfoType                          '追加：デバイス個別情報　　v3.2
    End Enum
End Class
