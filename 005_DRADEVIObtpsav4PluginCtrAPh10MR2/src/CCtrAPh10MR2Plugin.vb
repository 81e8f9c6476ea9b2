' Acts as the device plugin for one device family on top of AbstractDevicePlugin: it builds the
' device registration form, reports which functions the device supports, and hands local-file
' saving and reading to CLocalFileConctol. Device data read from a file in the V515s layout is
' converted into older layouts, either straight to V2.0 or into an array of many versions, where
' the oldest ones are derived step by step from newer ones. The supported device keys come from an
' XML file below the application folder. The field m_TargetDeviceManagementInfo is shared state:
' the registration form and a successful admin confirmation replace it, and local saving and admin
' confirmation read it.
Imports System.IO
Imports System.Xml

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.Define

   ''' <summary>
''' プラグイン本体
''' </summary>
''' <remarks></remarks>
Public Class CCtrAPh10MR2Plugin
	Inherits AbstractDevicePlugin
       ''' <summary>
       ''' デバイス登録するために使用するフォームを生成する。
       ''' </summary>
       ''' <returns>生成したフォーム</returns>
       ''' <remarks></remarks>
       Protected Overrides Function GetDeviceInfoFormImpl() As Windows.Forms.Form
           'Trace log
           DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.Library.CResource.CreateLogFile("")

           'デバイス情報照会用コントロールに委譲する
           Dim _control As New MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)

           'Guiコンポーネント生成
           Dim _form As Form = _control.FirstLoadDeviceSetting()

           ' The form is only inspected when the control actually produced one; on Nothing the
           ' management info and Validater stay as they were and Nothing is returned. The CType
           ' cast requires the form to be an FDeviceView and throws InvalidCastException for any
           ' other Form type.
           If _form IsNot Nothing Then
               '管理情報の取得
               m_TargetDeviceManagementInfo = CType(_form, CtrAPh10MR2Plugin.GUI.Main.FDeviceView).TargetDeviceManagementInfo

               ' Validater is initialized from the management info just taken from the form, so
               ' this must run after the assignment above; running it first would set it up with
               ' the market area, local-file flag and host address of the previous device.
               Dim _deviceManagementInfo As CDeviceManagementInfo = Me.m_TargetDeviceManagementInfo
               Validater.Init(Me.DataFolderPath, _deviceManagementInfo.MarketArea, _deviceManagementInfo.IsLocalFileManagement, _deviceManagementInfo.HostAddress)
           End If

           Return _form
       End Function
       ''' <summary>
       ''' 機器毎の選択可能な数・種類を照会するためのコントロールを転送する。
       ''' この機能を提供しない場合、NULLを返却する。
       ''' </summary>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Protected Overrides Function GetTargetKeyCollectionImpl() As InterfaceDefine.CDeviceKeyCollection
           ' Gives the same list as GetTargetDeviceCollection, read from the plugin XML again on
           ' each call, so it is Nothing whenever that file cannot be loaded or parsed.
           Return GetTargetDeviceCollection()
       End Function

       ''' <summary>
       ''' 機器対応状況に応じたファイル保存処理を呼び出す(Ver16.00以降)。
       ''' </summary>
       ''' <param name="loadFilename">保存対象ファイル名称</param>
       ''' <param name="loadCryptoKey">Config（暗号）キー</param>
       ''' <param name="saveFileName">保存するファイル名称</param>
       ''' <param name="saveCryptoKey">利用者登録データキー</param>
       ''' <returns>ファイルの保存可否</returns>
       ''' <remarks></remarks>
       Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String _
                                               ) As Boolean

           ' The save uses the plugin's current m_TargetDeviceManagementInfo, so it reflects the
           ' device chosen in the registration form or refreshed by ConfirmAdmin; the Boolean from
           ' CLocalFileConctol is passed back unchanged.
           Dim _result As Boolean = DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin.MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, Me.HelpFolderPath)

           Return _result
       End Function
       ''' <summary>
       ''' コンボボックスにデータソースを設定する
       ''' </summary>
       ''' <param name="_targetCombobox"></param>
       ''' <remarks></remarks>
       Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As ArrayList
           ' Builds three entries whose value is a fixed key (Japan, NorthAmerica, Europe) and
           ' whose display text comes from the resource of the matching name, so the selected
           ' value stays the same whatever the UI language. The function always returns Nothing;
           ' the list reaches the caller only through the combo box DataSource.
           Dim _marketAreaList As New ArrayList
           _marketAreaList.Add(New bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
           _marketAreaList.Add(New bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
           _marketAreaList.Add(New bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))
           _targetCombobox.DataSource = _marketAreaList
           _targetCombobox.ValueMember = "ValueMember"
           _targetCombobox.DisplayMember = "DisplayMember"
           Return Nothing
       End Function
       ''' <summary>
       ''' Admin confirmation is delegated to CConfirmAdminControl, which is given the current
       ''' management info; parentForm is not passed on and plays no part in the result.
       ''' </summary>
       Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
           'Controlに制御を委譲する
           Dim _control As New CConfirmAdminControl(m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
           Dim _result As Boolean = _control.Execute(password)

           ' Only a successful check replaces the plugin's management info, and it takes a Copy of
           ' the control's info rather than the control's own object; a failed check leaves the
           ' previous info untouched.
           If _result Then
               m_TargetDeviceManagementInfo = _control.DeviceManagementInfo.Copy
           End If

           Return _result


       End Function
       ''' <summary>
       ''' 管理者パスワードを変更する。
       ''' </summary>
       ''' <param name="oldPassword">変更前パスワード</param>
       ''' <param name="newPassword">変更後パスワード</param>
       ''' <param name="parentForm">親フォーム</param>
       ''' <returns>パスワードの変更操作を15秒以内に完了させることができたかを返します。</returns>
       ''' <remarks></remarks>
       Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
           'No Use
       End Function
       ''' <summary>
       ''' デバイスの時刻を取得する。
       ''' </summary>
       ''' <param name="password">準備処理時に入力されたパスワード</param>
       ''' <param name="parentForm">親フォーム</param>
       ''' <param name="outDateTime">デバイス時刻</param>
       ''' <param name="outTimeZone">タイムゾーン</param>
       ''' <returns>時刻の取得操作を15秒以内に完了させることができたかを返します。</returns>
       ''' <remarks>プラグイン内のダイアログを使用する。</remarks>

       Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean
           'No Use
       End Function
       ''' <summary>
       ''' デバイスの時刻を設定する
       ''' </summary>
       ''' <param name="password"></param>
       ''' <param name="parentForm"></param>
       ''' <param name="_SetToLocalPc">実機の時刻をパーソナルコンピュータの時刻に合わせる場合、Trueを指定する。</param>
       ''' <param name="_DateTime">_SetToLocalPc=False の場合、日時を指定する。</param>
       ''' <param name="_TimeZone">_SetToLocalPc=False の場合、実機に設定するタイムゾーンを文字列で指定する。</param>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean
           'No Use
       End Function

       ''' <summary>
       ''' Version16.00以降の機器のデータをV2.0形式に変換する処理を呼ぶ。
       ''' </summary>
       ''' <param name="fileName">ファイル名称</param>
       ''' <param name="cryptoKey">暗号化キー</param>
       ''' <returns>変換後データ</returns>
       ''' <remarks></remarks>
       Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DataObject.CDevice
           ' The file is read once in the V515s layout and then converted; the device part and its
           ' DeviceDataB02 part go through separate converter calls, and the second result is
           ' assigned over whatever DeviceToV20 left in DeviceDataB02.
           Dim _v51591 As DataObjectV515s.CDevice

           _v51591 = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

           '从V5.15s的data 转化为V2.0data
           Dim _v2 As DataObject.CDevice = DataConvertV515s.UnityToUnity.V515stoV20.CConvertDevice.DeviceToV20(_v51591)
           _v2.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV20.CConvertDevice.DataDataToV20(_v51591.DeviceDataB02)
           Return _v2
       End Function

       ''' <summary>
       ''' 机种7.0系列的所有版本（V2.3及以上，V5.15s以下）的CDevice集合
       ''' </summary>
       ''' <param name="fileName">文件名</param>
       ''' <param name="cryptoKey">暗号密钥</param>
       ''' <returns>机种7.0系列的所有版本（V2.3及以上，V5.15s以下）的CDevice集合</returns>
       ''' <remarks></remarks>
       Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DataObject.IDevice()
           Const ARRAY_SIZE As Integer = 16
           ' The file is read only once; every other format is built from this V515s object or
           ' from a format already derived from it, and each step converts the device first and
           ' then assigns its separately converted DeviceDataB02.
           Dim _V515 As CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

           Dim _v512 As DataObjectV512s.CDevice = DataConvertV515s.UnityToUnity.V515stoV512s.CConvertDevice.DeviceToV512s(_V515)
           _v512.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV512s.CConvertDevice.DataDataToV512s(_V515.DeviceDataB02)

           Dim _V421 As DataObjectV421.CDevice = DataConvertV515s.UnityToUnity.V515stoV421.CConvertDevice.DeviceToV421(_V515)
           _V421.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV421.CConvertDevice.DataDataToV421(_V515.DeviceDataB02)

           Dim _V42 As DataObjectV42.CDevice = DataConvertV515s.UnityToUnity.V515stoV42.CConvertDevice.DeviceToV42(_V515)
           _V42.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV42.CConvertDevice.DataDataToV42(_V515.DeviceDataB02)

           Dim _V511 As DataObjectV511s.CDevice = DataConvertV515s.UnityToUnity.V515stoV511s.CConvertDevice.DeviceToV511s(_V515)
           _V511.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV511s.CConvertDevice.DataDataToV511s(_V515.DeviceDataB02)

           Dim _V41 As DataObjectV41.CDevice = DataConvertV515s.UnityToUnity.V515stoV41.CConvertDevice.DeviceToV41(_V515)
           _V41.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV41.CConvertDevice.DataDataToV41(_V515.DeviceDataB02)

           Dim _V401 As DataObjectV401.CDevice = DataConvertV515s.UnityToUnity.V515stoV401.CConvertDevice.DeviceToV401(_V515)
           _V401.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV401.CConvertDevice.DataDataToV401(_V515.DeviceDataB02)

           Dim _V345 As DataObjectV345.CDevice = DataConvertV515s.UnityToUnity.V515stoV345.CConvertDevice.DeviceToV345(_V515)
           _V345.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV345.CConvertDevice.DataDataToV345(_V515.DeviceDataB02)

           Dim _v34 As DataObjectV34.CDevice = DataConvertV515s.UnityToUnity.V515stoV34.CConvertDevice.DeviceToV34(_V515)
           _v34.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV34.CConvertDevice.DataDataToV34(_V515.DeviceDataB02)

           Dim _V322 As DataObjectV322.CDevice = DataConvertV515s.UnityToUnity.V515stoV322.CConvertDevice.DeviceToV322(_V515)
           _V322.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV322.CConvertDevice.DataDataToV322(_V515.DeviceDataB02)

           ' From here the older formats form a chain instead of converting from V515s directly:
           ' V34 to V40, V40 to V32, V32 to V31, V31 to V30, then V30 to both V20 and V23. A
           ' change in one step therefore reaches every format below it; an edit to the V40
           ' conversion, for example, also changes V32, V31, V30, V20 and V23.
           Dim _v40 As DataObjectV40.CDevice = DataConvertV515s.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_v34)
           _v40.DeviceDataB02 = DataConvertV515s.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(_v34.DeviceDataB02)

           ' _v32 serves only as the source for V31 and is not itself placed in the result array.
           Dim _v32 As DataObjectV32.CDevice = DataConvertV515s.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_v40)
           _v32.DeviceDataB02 = DataConvertV515s.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_v40.DeviceDataB02)

           Dim _v31 As DataObjectV31.CDevice = DataConvertV515s.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(_v32)
           _v31.DeviceDataB02 = DataConvertV515s.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(_v32.DeviceDataB02)

           Dim _v30 As DataObjectV30.CDevice = DataConvertV515s.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_v31)
           _v30.DeviceDataB02 = DataConvertV515s.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(_v31.DeviceDataB02)

           Dim _V20 As DataObject.CDevice = DataConvertV515s.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_v30)
           _V20.DeviceDataB02 = DataConvertV515s.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(_v30.DeviceDataB02)

           Dim _V23 As DataObjectV23.CDevice = DataConvertV515s.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_v30)
           _V23.DeviceDataB02 = DataConvertV515s.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_v30.DeviceDataB02)

           ' Slots 0 to 14 hold the formats in a fixed order, V515s at index 0 through V23 at 13
           ' and V20 at 14; callers that pick a format by index depend on this order, so inserting
           ' a format shifts every later index.
           Dim _result(ARRAY_SIZE - 1) As DataObject.IDevice
           _result(0) = _V515
           _result(1) = _v512
           _result(2) = _V421
           _result(3) = _V42
           _result(4) = _V511
           _result(5) = _V41
           _result(6) = _V401
           _result(7) = _V345
           _result(8) = _v34
           _result(9) = _V322
           _result(10) = _v40
           _result(11) = _v31
           _result(12) = _v30
           _result(13) = _V23
           _result(14) = _V20

           Return _result

       End Function

       ''' <summary>
       ''' Version16.00以降のため、最終参照日付の通知の対象になります。
       ''' </summary>
       ''' <param name="objDeviceManagementInfo">機器管理情報</param>
       ''' <remarks></remarks>
       Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)
           ' One timestamp is taken so that every LastAccessDate written by this call holds
           ' exactly the same value. The device-setting entry is stamped only when the device is
           ' managed over the network, not from a local file.
           Dim _isNeedChangeNotify As Boolean = False
           Dim _now As Date = Now()
           If objDeviceManagementInfo.IsLocalFileManagement = False Then
               objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetDeviceSetting).LastAccessDate = _now
               _isNeedChangeNotify = True
           End If
           '考查周期有３个
           Dim _hourly As CLoadConfig
           Dim _daily As CLoadConfig
           Dim _monthly As CLoadConfig
           ' Each of the three counter entries is stamped only when its DoLoad is True, and then
           ' only if its LoadOption is LoadInstantly or the device is managed from a local file;
           ' an entry with DoLoad True and another LoadOption keeps its old date under network
           ' management but is stamped under local file management.
           _monthly = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetRegularCounterSetting)
           If _monthly.DoLoad = True Then
               If _monthly.LoadOption = ELoadOption.LoadInstantly OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                   objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetRegularCounterSetting).LastAccessDate = _now
                   _isNeedChangeNotify = True
               End If
           End If
           ' The extended counter follows the same rule.
           _daily = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetExtendCounterSetting)
           If _daily.DoLoad = True Then
               If _daily.LoadOption = ELoadOption.LoadInstantly OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                   objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetExtendCounterSetting).LastAccessDate = _now
                   _isNeedChangeNotify = True
               End If
           End If
           ' The counter setting follows the same rule.
           _hourly = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetCounterSetting)
           If _hourly.DoLoad = True Then
               If _hourly.LoadOption = ELoadOption.LoadInstantly OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                   objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.GetCounterSetting).LastAccessDate = _now
                   _isNeedChangeNotify = True
               End If
           End If
           ' The change notification is sent once, after all stamps, and only if at least one
           ' entry was stamped; it receives a Copy, while the stamps themselves were written
           ' through objDeviceManagementInfo itself.
           If _isNeedChangeNotify Then
               NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
           End If
       End Sub
	''' <summary>
	''' GUIを表示せず、管理者認証を行うタスクを提供する。
	''' </summary>
	''' <returns></returns>
	''' <remarks>ターゲットの機能がない場合、NULLを返却する。</remarks>
       Public Overrides Function GetConfirmAdminWithoutGuiTask() As InterfaceDefine.IExecutableTask
           '未実装
           Return Nothing
       End Function

       ''' <summary>
	''' 一括コピー時のコピー元の読み込み
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
       Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
           '一括コピー元データ読込処理
           Dim _task As SdkLibV515s.ExecutableTask.CBulkCopySourceDeviceLoadTask = New SdkLibV515s.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
           ' The task is built with the plugin's log folder, data folder and crypto key, with
           ' LogFileName naming its log, and it gets a Copy of the management info instead of the
           ' plugin's own object.
           _task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()
           Return _task
       End Function
	''' <summary>
	''' 一括コピー先への書き込み許可を確認するタスクを提供する。一括コピー先が一台の場合、NULL
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
       Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
           '複数台書き込み許可確認は無し
           Return Nothing
       End Function
	''' <summary>
	''' デバイス情報を機器へ書き込む。
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
       Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DataObject.CDevice, ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
           '書込処理
           Return Nothing
       End Function
       ''' <summary>
       '''  機種７０番台のプラグインを提供する。
       ''' </summary>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Public Function GetTargetDeviceCollection() As InterfaceDefine.CDeviceKeyCollection
           ' The XML path is fixed relative to the executable's folder; with a startup path of
           ' C:\App it becomes C:\App\plugins\PSDA\runtime\plugins\CtrAPh10MR2Plugin.xml.
           Dim _pathXml As String = System.IO.Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") & "\CtrAPh10MR2Plugin.xml"
           Dim _list As InterfaceDefine.CDeviceKeyCollection = New InterfaceDefine.CDeviceKeyCollection

           ' The empty collection created above is replaced by the result of ReadPluginXml, so the
           ' caller gets Nothing, not an empty collection, when the file cannot be loaded or
           ' parsed.
           _list = ReadPluginXml(_pathXml)

           Return _list

       End Function

	''' <summary>
	''' 機能が操作できるかを返す。
	''' </summary>
	''' <param name="_func"></param>
	''' <returns>操作がサポートされている場合、true, それ以外false.</returns>
	''' <remarks></remarks>

	Public Overrides Function CanOperateFunction(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
           ' The answer depends only on _func; sysOid is never consulted, so every model served by
           ' this plugin reports the same support. GetCounterSetting, LoadLocalFile,
           ' GetLocalAuthSetting and any function not listed give False, and the other listed
           ' functions give True.
           Select Case _func

               Case EFunction.GetExtendCounterSetting
                   Return True
               Case EFunction.GetCounterSetting
                   Return False
               Case EFunction.GetRegularCounterSetting
                   Return True
               Case EFunction.GetDeviceSetting
                   Return True
               Case EFunction.SetAdminPassword
                   Return True
               Case EFunction.GetScanOriginalOption
                   Return True
               Case EFunction.GetBox
                   Return True
               Case EFunction.GetPrintStartOption
                   Return True
                   'CLocalFileConctol　まだ実現してないから
               Case EFunction.LoadLocalFile
                   Return False
               Case EFunction.GetLocalAuthSetting
                   Return False
               Case EFunction.GetSMExtendInfo
                   Return True
               Case EFunction.GetScanTransferOption
                   Return True
               Case EFunction.GetAbbrSetting
                   Return True
               Case EFunction.GetAdminSetting
                   Return True
               Case Else
                   Return False
           End Select
       End Function

       ''' <summary>
       ''' Reports no support for any function through the extended query, whatever _func and sysOid
       ''' are.
       ''' </summary>
       Public Overrides Function CanOperateFunctionEx(ByVal _func As EFunction, ByVal sysOid As String) As Boolean
           Return False
       End Function

       ''' <summary>
       ''' Plugin.xmlを読取、DeviceKeyCollectionを返す。
       ''' </summary>
       ''' <param name="_FileName"></param>
       ''' <returns>Collection(sysObject,FirmVersion,DeviceDisplayName)</returns>
       Private Shared Function ReadPluginXml(ByVal _FileName As String) As InterfaceDefine.CDeviceKeyCollection
           ' Turns each SysObjectId element under a SysObjectIds child of the root into one
           ' CDeviceKey. The Id comes from the element's own Id attribute, but firmware version
           ' and display name come from document-wide //FirmwareVersion and //DeviceDisplayName
           ' queries indexed by _i, so the n-th SysObjectId is paired with the n-th of each list;
           ' the third SysObjectId (_i = 2) takes Item(2) of both.
           Dim _xml As System.Xml.XmlDocument = New System.Xml.XmlDocument
           Dim _sysObjectId As String
           Dim _firmVersion As String
           Dim _displayName As String
           Dim _pluginDevices As InterfaceDefine.CDeviceKeyCollection = New InterfaceDefine.CDeviceKeyCollection
           Try
               _displayName = ""
               _firmVersion = ""
               _sysObjectId = ""
               Dim _i As Integer = 0
               _xml.Load(_FileName)

               Dim _root As System.Xml.XmlNode = _xml.DocumentElement
               For Each nodePlugin As XmlNode In _root.ChildNodes
                   If nodePlugin.Name = "SysObjectIds" Then
                       For Each nodeDevice As XmlNode In nodePlugin.ChildNodes
                           If nodeDevice.Name = "SysObjectId" Then
                               For Each nodeAttributes As XmlAttribute In nodeDevice.Attributes
                                   If nodeAttributes.Name.Equals("Id") Then
                                       _sysObjectId = nodeAttributes.InnerText
                                   End If
                               Next
                               ' If the document has fewer FirmwareVersion or DeviceDisplayName
                               ' elements than SysObjectId elements, Item(_i) gives Nothing and
                               ' reading InnerText throws, which lands in the Catch below.
                               _firmVersion = nodeDevice.SelectNodes("//FirmwareVersion").Item(_i).InnerText

			_displayName = nodeDevice.SelectNodes("//DeviceDisplayName").Item(_i).InnerText

                               Dim _key As InterfaceDefine.CDeviceKey = New InterfaceDefine.CDeviceKey(_sysObjectId, _firmVersion, _displayName)
                               ' The collection receives a Copy of the key; _i advances only for
                               ' SysObjectId elements, which keeps it in step with the
                               ' document-wide lists used above.
                               _pluginDevices.Add(_key.Copy)
                               _i += 1
                           End If
                       Next
                   End If
               Next

    Catch _ex As Exception
	' Any failure while loading or walking the XML discards the keys already read and makes the
	' method return Nothing, so callers get either the full list or Nothing, never a partial one.
	_pluginDevices.Clear()
	_pluginDevices = Nothing

    End Try

		Return _pluginDevices
	End Function
End Class
