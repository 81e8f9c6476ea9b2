' Device plugin for a family of multifunction devices that fills in the host's
' AbstractDevicePlugin contract: it opens the settings form, lists the SysOID keys it supports,
' saves and converts encrypted local files, checks the admin password and stamps last-access
' dates. Its shared state is m_TargetDeviceManagementInfo, which is replaced after the settings
' form loads and after a successful admin check, and whose copies are handed to tasks and change
' notifications. Local data is always read as the V345 object model first and then stepped down
' through converter classes to the older formats. IsNotPrinterDevice and Sys_BSearch classify a
' SysOID against a sorted table of prefixes.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Library.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Library.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV31


''' <summary>
''' デバイスプラグイン本体
''' </summary>
Public Class CGsMiOpPh10Plugin
    Inherits AbstractDevicePlugin

#Region "API公開"

    ''' <summary>
    ''' 対象デバイスのセッティング
    ''' </summary>
    ''' <returns>セッティング用Form</returns>
    Protected Overrides Function GetDeviceInfoFormImpl() As Windows.Forms.Form
        'ログファイルの作成
        CResource.CreateLogFile("")
        Dim outputForm As Form
        ' The load control gets the current management info and the plugin's data, log and help
        ' folders; FirstLoadDeviceSetting then builds the form, which may be Nothing.
        Dim mfpLoad As New CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)

        'フォームの生成
        outputForm = mfpLoad.FirstLoadDeviceSetting()
        ' When no form is produced, the stored management info and Validater stay untouched and
        ' Nothing goes back to the caller; otherwise the form must be an FDeviceView, or CType
        ' throws InvalidCastException.
        If Not outputForm Is Nothing Then
            ' The form's management info replaces the plugin's field, so later calls such as
            ' SaveLocalFile, ConfirmAdmin and GetBulkCopySourceDeviceLoadTask work with what the
            ' form produced.
            Me.m_TargetDeviceManagementInfo = CType(outputForm, FDeviceView).TargetDeviceManagementInfo

            With m_TargetDeviceManagementInfo
                ' Validater is initialised only after the field is replaced, so it reads the
                ' market area, local-file flag and host address from the form's result rather than
                ' from the earlier info.
                Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If
        Return outputForm
    End Function

    ''' <summary>
    ''' 設定対象の機種キーコレクションを取得する
    ''' </summary>
    ''' <returns>キーコレクション</returns>
    ''' <remarks>デバイスキーコレクションを取得するをオーバーライド</remarks>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        ' Delegates to the public GetTargetDeviceCollection, so the framework hook and direct
        ' callers get the same key list.
        Return GetTargetDeviceCollection()
    End Function

    ''' <summary>
    ''' ローカルファイルの保存
    ''' </summary>
    ''' <param name="loadFilename">コピー元のファイル名（フルパス）</param>
    ''' <param name="loadCryptoKey">コピー元の暗号キー</param>
    ''' <param name="saveFileName">コピー先のファイル名｛フルパス）</param>
    ''' <param name="saveCryptoKey">コピー先の暗号キー</param>
    ''' <returns>成否</returns>
    ''' <remarks>
    ''' 指定されたローカルファイルの従前のファイルの暗号化の解除を行った上で、新のファイルとして暗号化して保存する。
    ''' </remarks>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, _
                                            ByVal loadCryptoKey As String, _
                                            ByVal saveFileName As String, _
                                            ByVal saveCryptoKey As String) As Boolean

        ' Decrypting with the old key and re-encrypting with the new one is done by
        ' CLocalFileConctol; the plugin only adds its current management info and help folder and
        ' passes the result through unchanged.
        Dim resultFlg As Boolean = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, _
                                                                   saveFileName, saveCryptoKey, _
                                                                   Me.m_TargetDeviceManagementInfo, _
                                                                   Me.HelpFolderPath)
        Return resultFlg
    End Function

    ''' <summary>
    ''' Marketareaの選択肢をコンボボックスに設定する
    ''' </summary>
    ''' <param name="_targetCombobox">コンボボックス</param>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As ComboBox) As ArrayList
        ' Each item pairs a fixed value (Japan, NorthAmerica, Europe) with a display text looked
        ' up from resources, so the selected value stays the same whatever text the resource
        ' returns.
        Dim arrList As New ArrayList
        arrList.Add(New CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        arrList.Add(New CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        arrList.Add(New CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))
        _targetCombobox.DataSource = arrList
        ' These name the CComboBoxListItem properties the combo box reads, so SelectedValue yields
        ' the fixed key and the list shows the resource text.
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        ' The list reaches the caller only through the combo box's DataSource; the return value
        ' itself is Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' パスワードを検証する
    ''' </summary>
    ''' <param name="password">中間サーバー通信用パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <returns>成否</returns>
    Public Overrides Function ConfirmAdmin(ByVal password As String, _
                                           ByVal parentForm As System.Windows.Forms.Form) As Boolean
        ' The check runs on a control built from the current management info; only the password
        ' goes to Execute, and the parent form argument is not used here.
        Dim ctrl As New CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        Dim result As Boolean = ctrl.Execute(password)
        ' Only on success is the stored info replaced, with a Copy of the control's info; a failed
        ' check leaves the plugin's info as it was.
        If result = True Then
            Me.m_TargetDeviceManagementInfo = ctrl.DeviceManagementInfo.Copy
        End If
        Return result
    End Function

    ''' <summary>
    ''' 管理者パスワードを変更する
    ''' </summary>
    ''' <param name="oldPassword">旧パスワード</param>
    ''' <param name="newPassword">新パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <returns>成否</returns>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String,
                                                  ByVal newPassword As String,
                                                  ByVal parentForm As System.Windows.Forms.Form) As Boolean
    End Function

    ''' <summary>
    ''' デバイスの時刻を取得する
    ''' </summary>
    ''' <param name="password">中間サーバー通信用パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="outDateTime">取得した時刻</param>
    ''' <param name="outTimeZone">取得したタイムゾーン</param>
    ''' <returns>成否</returns>
    Public Overrides Function GetDeviceDateTime(ByVal password As String,
                                                ByVal parentForm As Form,
                                                ByRef outDateTime As Date,
                                                ByRef outTimeZone As String) As Boolean
    End Function

    ''' <summary>
    ''' デバイスの時刻を変更する
    ''' </summary>
    ''' <param name="password">中間サーバー通信用パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="_SetToLocalPc">変更後のタイムゾーンの設定（ローカルPCの表示している日時を設定）フラグ</param>
    ''' <param name="_DateTime">変更後のデバイス日時設定</param>
    ''' <param name="_TimeZone">変更後のデバイスタイムゾーン設定</param>
    ''' <returns>成否</returns>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String,
                                                   ByVal parentForm As Form,
                                                   ByVal _SetToLocalPc As Boolean,
                                                   ByVal _DateTime As Date,
                                                   ByVal _TimeZone As String) As Boolean
    End Function

    ''' <summary>
    ''' ローカルファイルをV2型オブジェクトに変換する
    ''' </summary>
    ''' <param name="fileName">変換するファイル</param>
    ''' <param name="cryptoKey">復号化キー</param>
    ''' <returns>作成したV2オブジェクト</returns>
    Public Overrides Overloads Function ConvertToV2DataFormat(ByVal fileName As String,
                                                              ByVal cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        ' The file is read and decrypted into the V345 object model first, and the conversion
        ' starts from this object.
        Dim V345Data As DataObjectV345.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        ' Device and data block are converted by separate calls: DeviceToV20 builds the device,
        ' then its DeviceDataB02 is set from the separately converted V345 data block.
        Dim outData As DRADEVIO.bt.psa.v2.DataObject.CDevice = DataConvertV345.UnityToUnity.V345toV20.CConvertDevice.DeviceToV20(V345Data)
        outData.DeviceDataB02 = DataConvertV345.UnityToUnity.V345toV20.CConvertDevice.DataDataToV20(V345Data.DeviceDataB02)
        Return outData
    End Function

    ''' <summary>
    ''' ファイルを全てのバージョンのデータ型に変換して行く
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="cryptoKey"></param>
    ''' <returns></returns>
    ''' <remarks>v3.4の時に実装された</remarks>
    Public Overrides Function ConvertToAllDataFormat(fileName As String, cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice()
        'V345での読込
        Dim V34Data As DataObjectV345.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        '変換作業
        'v34へ
        Dim v34 As DataObjectV34.CDevice
        ' v34, v322 and v40 are each converted straight from the V345 data, every one pairing a
        ' device conversion with a separate DeviceDataB02 conversion.
        v34 = DataConvertV345.UnityToUnity.V345toV34.CConvertDevice.DeviceToV34(V34Data)
        v34.DeviceDataB02 = DataConvertV345.UnityToUnity.V345toV34.CConvertDevice.DataDataToV34(V34Data.DeviceDataB02)
        'v322へ
        Dim v322 As DataObjectV322.CDevice
        v322 = DataConvertV345.UnityToUnity.V345toV322.CConvertDevice.DeviceToV322(V34Data)
        v322.DeviceDataB02 = DataConvertV345.UnityToUnity.V345toV322.CConvertDevice.DataDataToV322(V34Data.DeviceDataB02)
        'v40へ
        Dim v40 As DataObjectV40.CDevice
        v40 = DataConvertV345.UnityToUnity.V345toV40.CConvertDevice.DeviceToV40(V34Data)
        v40.DeviceDataB02 = DataConvertV345.UnityToUnity.V345toV40.CConvertDevice.DataDataToV40(V34Data.DeviceDataB02)
        'v32へ
        Dim v32 As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
        ' From here the chain steps down one version at a time, v40 to v32, v32 to v31 and v31 to
        ' v30; each step reads the previous step's result, so these blocks must run in this order.
        v32 = DataConvertV345.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(v40)
        v32.DeviceDataB02 = DataConvertV345.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(v40.DeviceDataB02)
        'v31へ
        Dim v31 As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
        v31 = DataConvertV345.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(v32)
        v31.DeviceDataB02 = DataConvertV345.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(v32.DeviceDataB02)
        'v30へ
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        v30 = DataConvertV345.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(v31)
        v30.DeviceDataB02 = DataConvertV345.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(v31.DeviceDataB02)
        'v20へ
        Dim outDataV20 As DRADEVIO.bt.psa.v2.DataObject.CDevice
        ' v30 branches into two outputs: v20 here and v23 below, both built from v30 rather than
        ' one from the other.
        outDataV20 = DataConvertV345.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(v30)
        outDataV20.DeviceDataB02 = DataConvertV345.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(v30.DeviceDataB02)

        'v23へ
        Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        v23 = DataConvertV345.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(v30)
        v23.DeviceDataB02 = DataConvertV345.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30.DeviceDataB02)

        '出力データの構造体の作成
        Dim returnV2Data(7) As DRADEVIO.bt.psa.v2.DataObject.IDevice
        ' Array slots are fixed by index: 0 V345, 1 v34, 2 v322, 3 v40, 4 v31, 5 v30, 6 v23, 7
        ' v20. Dim returnV2Data(7) gives eight slots, 0 to 7, and v32 is built only as a step
        ' toward v31 and is not placed in the array.
        returnV2Data(0) = V34Data
        returnV2Data(1) = v34
        returnV2Data(2) = v322
        returnV2Data(3) = v40
        returnV2Data(4) = v31
        returnV2Data(5) = v30
        returnV2Data(6) = v23
        returnV2Data(7) = outDataV20

        Return returnV2Data

    End Function

    ''' <summary>
    ''' 情報の更新先が変わったことを通知します
    ''' </summary>
    ''' <param name="objDeviceManagementInfo">デバイス管理情報</param>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)

        '更新された設定情報
        Dim loadConfig_ As CLoadConfig
        Dim loadConfig_Ppc As CLoadConfig
        Dim loadConfig_device As CLoadConfig
        ' flgChanged is set in the Device, Ppc, Authenticate and Admin branches and decides whether the
        ' notification at the end is raised.
        Dim flgChanged As Boolean = False
        ' One timestamp is taken up front, so every function stamped in this call gets the same
        ' LastAccessDate.
        Dim lastAccessDate As Date = Now
        'デバイス情報
        If Not objDeviceManagementInfo.IsLocalFileManagement Then
            'ローカルファイル管理ではないときだけ更新する
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Device).LastAccessDate = lastAccessDate
            ' The dates are written into the caller's own object; only the notification at the end
            ' receives a copy.
            flgChanged = True
        End If

        ' Ppc, Authenticate and Admin follow one rule: an entry is stamped only when DoLoad is set
        ' and either LoadOption is All or the info is under local file management. Example: with
        ' local file management, Ppc DoLoad True and a partial load option, Ppc is stamped while
        ' Device is skipped by the check above.
        loadConfig_Ppc = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Ppc)
        If loadConfig_Ppc.DoLoad Then

            If loadConfig_Ppc.LoadOption = CEnumDefine.ELoadOption.All _
            OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Ppc).LastAccessDate = lastAccessDate
                flgChanged = True
            End If
        End If

        '２);認証設定
        'ユーザ情報設定
        loadConfig_device = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authenticate)
        ' Same DoLoad and LoadOption test as Ppc, applied to the Authenticate entry.
        If loadConfig_device.DoLoad Then
            'ユーザ一覧を読み込む場合
            If loadConfig_device.LoadOption = CEnumDefine.ELoadOption.All _
            OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                'ローカルファイル管理か、「全て」を選択時は、最終アクセス日を更新
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authenticate).LastAccessDate = lastAccessDate
                flgChanged = True
            End If
        End If

        'サーバー情報
        loadConfig_ = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Admin)
        ' Same test again, applied to the Admin entry.
        If loadConfig_.DoLoad Then
            If loadConfig_.LoadOption = CEnumDefine.ELoadOption.All OrElse _
               objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Admin).LastAccessDate = lastAccessDate
                flgChanged = True
            End If
        End If

        'ファイル更新要求
        If flgChanged Then
            ' Raised only when at least one date was set. With local file management and no
            ' function marked DoLoad, nothing is stamped and no notification is sent.
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If

    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask

        ' No GUI-less admin check task is provided; callers receive Nothing.
        Return Nothing

    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(LogFileName As String) As IExecutableTask
        ' The task is built with the log folder, the given log file name, the data folder and
        ' CryptoKey. It is then given a Copy of TargetDeviceManagementInfo, cast back to
        ' CDeviceManagementInfo, instead of the field itself.
        Dim task As New SdkLibV345.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, Me.DataFolderPath, CryptoKey)
        task.DeviceManagementInfo = DirectCast(TargetDeviceManagementInfo.Copy, CDeviceManagementInfo)
        Return task

    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(LogFileName As String) As IExecutableTask

        ' Returns Nothing, so no destination confirm task is offered.
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopyWriteTask(_device As DRADEVIO.bt.psa.v2.DataObject.CDevice, LogFileName As String) As IExecutableTask

        ' Returns Nothing; the device and log file name are not used.
        Return Nothing

    End Function
#End Region

#Region "内部処理"


    ''' <summary>
    ''' 対象となるデバイスコレクション
    ''' </summary>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        ' A fresh collection is built on each call. Each model gets four keys whose next-to-last
        ' component runs 1 to 4; the 3.22 keys end in a * wildcard, while the 3.45 keys further
        ' down end in a fixed .2.
        Dim oDeviceKeyCollection As New CDeviceKeyCollection
        Dim oDeviceKey As CDeviceKey

        ' sysOIDは、多数あるがここでは主なSysOIDを抽出している

        ' デバイス作成

        '3.22
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.1.*", "3.22", "SYVOZA JALNEVO bizhub 501")
        ' Each key is built from a SysOID pattern, a version string and a name, and is added as
        ' oDeviceKey.Copy before the variable is reassigned for the next entry.
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.2.*", "3.22", "SYVOZA JALNEVO bizhub 501")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.3.*", "3.22", "SYVOZA JALNEVO bizhub 501")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.39.4.*", "3.22", "SYVOZA JALNEVO bizhub 501")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.1.*", "3.22", "SYVOZA JALNEVO bizhub 421")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.2.*", "3.22", "SYVOZA JALNEVO bizhub 421")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.3.*", "3.22", "SYVOZA JALNEVO bizhub 421")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.40.4.*", "3.22", "SYVOZA JALNEVO bizhub 421")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.1.*", "3.22", "SYVOZA JALNEVO bizhub 361")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.2.*", "3.22", "SYVOZA JALNEVO bizhub 361")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.3.*", "3.22", "SYVOZA JALNEVO bizhub 361")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.41.4.*", "3.22", "SYVOZA JALNEVO bizhub 361")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.1.*", "3.22", "Generic 50BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.2.*", "3.22", "Generic 50BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.3.*", "3.22", "Generic 50BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.39.4.*", "3.22", "Generic 50BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.1.*", "3.22", "Generic 42BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.2.*", "3.22", "Generic 42BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.3.*", "3.22", "Generic 42BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.40.4.*", "3.22", "Generic 42BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.1.*", "3.22", "Generic 36BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.2.*", "3.22", "Generic 36BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.3.*", "3.22", "Generic 36BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.41.4.*", "3.22", "Generic 36BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)

        '3.45
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.37.1.2", "3.45", "SYVOZA JALNEVO bizhub 751")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.37.2.2", "3.45", "SYVOZA JALNEVO bizhub 751")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.37.3.2", "3.45", "SYVOZA JALNEVO bizhub 751")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.37.4.2", "3.45", "SYVOZA JALNEVO bizhub 751")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.38.1.2", "3.45", "SYVOZA JALNEVO bizhub 601")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.38.2.2", "3.45", "SYVOZA JALNEVO bizhub 601")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.38.3.2", "3.45", "SYVOZA JALNEVO bizhub 601")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.38.4.2", "3.45", "SYVOZA JALNEVO bizhub 601")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)


        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.37.1.2", "3.45", "Generic 75BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.37.2.2", "3.45", "Generic 75BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.37.3.2", "3.45", "Generic 75BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.37.4.2", "3.45", "Generic 75BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)

        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.38.1.2", "3.45", "Generic 60BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.38.2.2", "3.45", "Generic 60BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.38.3.2", "3.45", "Generic 60BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)
        oDeviceKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.38.4.2", "3.45", "Generic 60BW-2")
        oDeviceKeyCollection.Add(oDeviceKey.Copy)

        Return oDeviceKeyCollection
    End Function

    ''' <summary>
    ''' Sys_BSearch
    ''' </summary>
    Private Function Sys_BSearch(ByVal key As String) As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer
        Dim n As Integer

        i1 = 0
        n = 0
        ' A Nothing or empty key returns -1 at once, before the table is touched.
        If (key Is Nothing) = True OrElse key = "" Then
            Return (-1)
        End If
        ' This is a binary search over mySysOidTblNonePrinter, so the table must stay sorted in
        ' the order String.Compare uses; an entry added out of order can make a present key report
        ' -1.
        i3 = mySysOidTblNonePrinter.Length - 1
        While i1 <= i3
            ' The division gives a Double, and CInt rounds halves to even: i1 = 0 and i3 = 11 give
            ' 5.5, which becomes 6, while i1 = 0 and i3 = 5 give 2.5, which becomes 2. Either way
            ' i2 stays within i1..i3, so the range still narrows.
            i2 = CInt((i3 + i1) / 2)
            ' String.Compare without options compares with the current culture. A negative n moves
            ' the upper bound below i2, and a positive n moves the lower bound above it.
            n = String.Compare(key, mySysOidTblNonePrinter(i2))
            If n = 0 Then
                'key が見つかった
                Return (i2)
            ElseIf n > 0 Then
                i1 = i2 + 1
            Else
                i3 = i2 - 1
            End If
        End While
        ' The bounds crossed without a match, so this returns -1, the same as for an empty key.
        Return (-1)
    End Function

    ''' <summary>
    ''' 対象ソリューション（SysOID）が対象外か
    ''' </summary>
    ''' <param name="sSysOid"></param>
    ''' <returns>true:非対象 false:対象</returns>
    Public Function IsNotPrinterDevice(sSysOid As String) As Boolean
        Dim sSysOidBase As String = ""
        Dim sArrSysOid() As String

        sArrSysOid = Split(sSysOid, ".")
        ' Fewer than three dot-separated parts counts as not a printer device, with no table
        ' lookup; an empty string, for example, splits into a single empty part.
        If sArrSysOid.Length < 3 Then
            Return True
        End If

        ' Rebuilds the OID without its last component. For example, ...2.1.39.1.7 becomes
        ' ...2.1.39.1, which is in the table, so the result is True.
        For i As Integer = 0 To sArrSysOid.Length - 2
            If sSysOidBase = "" Then
                sSysOidBase = sSysOidBase & sArrSysOid(i)
            Else
                sSysOidBase = sSysOidBase & "." & sArrSysOid(i)
            End If
        Next i

        ' A prefix missing from the table means a printer device, so the result is False. For
        ' example, a ...39.2.x OID strips to ...39.2, which the table lacks, so the device is
        ' treated as a target.
        If Sys_BSearch(sSysOidBase) = -1 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary> PrinterDevice以外のシステムオブジェクト定数表 </summary>
    Private mySysOidTblNonePrinter() As String = { _
                                                  "1.3.6.1.4.1.18334.1.1.1.2.1.39.1" _
                                                , "1.3.6.1.4.1.18334.1.1.1.2.1.39.3" _
                                                , "1.3.6.1.4.1.18334.1.1.1.2.1.40.1" _
                                                , "1.3.6.1.4.1.18334.1.1.1.2.1.40.3" _
                                                , "1.3.6.1.4.1.18334.1.1.1.2.1.41.1" _
                                                , "1.3.6.1.4.1.18334.1.1.1.2.1.41.3" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.39.1" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.39.3" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.40.1" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.40.3" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.41.1" _
                                                , "1.3.6.1.4.1.18334.1.2.1.2.1.41.3" _
                                                }

#End Region

End Class
