' Implements a device plugin that reads and saves this device family's settings in local files and
' exposes them to the host in many older data formats. Device settings are read as V71 objects and
' then converted into a V2 device or into an array holding every supported version. The supported
' device list and each device's colour flag both come from one XML file under the application's
' plugins folder, which is parsed twice by two separate readers. Admin confirmation and the
' device-info form both replace the shared m_TargetDeviceManagementInfo field, and later calls
' such as bulk copy, local save and last-access updates read that field.
Imports System.IO
Imports System.Linq
Imports System.Xml
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main

Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ExecutableTask

Public Class CDenebRENNEVOPh10Plugin
    Inherits AbstractDevicePlugin

#Region "Inherits"

    ''' <summary>
    ''' GetDeviceInfoFormImpl
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function GetDeviceInfoFormImpl() As Form

        ' Creates the log file before the loader is built, so anything the loader logs during the
        ' first load has a file to go to.
        CResource.CreateLogFile("")
        Dim loader As New CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)
        ' FirstLoadDeviceSetting may return Nothing. In that case the management info is left
        ' unchanged, Validater is not initialised, and the caller receives Nothing.
        Dim retForm As Form = loader.FirstLoadDeviceSetting()
        If retForm IsNot Nothing Then
            ' Adopts the management info held by the returned FDeviceView, so the plugin's later
            ' calls see whatever the form changed during loading. The DirectCast throws if the
            ' returned form is any other type.
            m_TargetDeviceManagementInfo = DirectCast(retForm, FDeviceView).TargetDeviceManagementInfo
            With Me.m_TargetDeviceManagementInfo
                'Validaterの初期化
                Validater.Init(DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If

        Return retForm

    End Function


    ''' <summary>
    ''' 操作対象のデバイス一覧を返す。
    ''' </summary>
    ''' <returns>デバイス一覧</returns>
	Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        ' Delegates to the XML reader, so the host receives Nothing rather than an empty
        ' collection when the plugin XML cannot be read.
        Return GetTargetDeviceCollection()
	End Function



	''' <summary>
	''' ローカルファイルの保存を行う
	''' </summary>
	''' <param name="loadFilename">読込ファイル名</param>
	''' <param name="loadCryptoKey">読込暗号コード</param>
	''' <param name="saveFileName">保存ファイル名</param>
	''' <param name="saveCryptoKey">保存暗号コード</param>
	''' <returns>0:成功 1:失敗</returns>
	''' <remarks></remarks>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' Uses the plugin's current management info, so the result depends on the last successful
        ' ConfirmAdmin or device-info load.
        Return CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)
    End Function

    ''' <summary>
    ''' マーケットエリアコンボボックスの内容を設定します。
    ''' </summary>
    ''' <returns>常にNothing</returns>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As ComboBox) As ArrayList
        ' Builds exactly three entries. The value members are fixed English keys, while the
        ' display text comes from resources, so only the shown text changes with the language.
        Dim list As New ArrayList

        list.Add(New CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        list.Add(New CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        list.Add(New CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))

        ' DataSource is bound before ValueMember and DisplayMember are set, so the combo first
        ' shows the items' default text and then switches to the DisplayMember text.
        _targetCombobox.DataSource = list
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

        Return Nothing
    End Function

    ''' <summary>
    ''' 管理者ユーザー名とパスワードを確認する
    ''' </summary>
    ''' <param name="password">管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <returns>True:一致する  False:一致しない</returns>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        ' The control works from the current management info. The plugin's own field is only
        ' replaced when the check succeeds.
        Dim control As New CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)

        Dim result As Boolean = control.Execute(password)
        If result Then
            ' Stores a copy rather than the control's own object, so later changes made through
            ' the control do not reach the plugin's state.
            m_TargetDeviceManagementInfo = control.DeviceManagementInfo.Copy
        End If
        Return result
    End Function

#Region "管理者パスワードの変更"

    ''' <summary>
    ''' デバイスの管理者パスワードの変更
    ''' </summary>
    ''' <param name="oldPassword">変更前の管理者パスワード</param>
    ''' <param name="newPassword">変更後の管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <returns>True:パスワードの変更に成功した。  False:パスワードの変更に失敗した。</returns>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
    End Function

#End Region

    ''' <summary>
    ''' デバイスの日時を取得する
    ''' </summary>
    ''' <param name="password">管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="outDateTime">取得した日時</param>
    ''' <param name="outTimeZone">取得したタイムゾーン</param>
    ''' <returns>常にFalse</returns>
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByRef outDateTime As DateTime, ByRef outTimeZone As String) As Boolean
    End Function

    ''' <summary>
    ''' デバイスの日時を変更する
    ''' </summary>
    ''' <param name="password">管理者パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="_SetToLocalPc">ローカルPCの日時を設定するか</param>
    ''' <param name="_DateTime">設定する日時</param>
    ''' <param name="_TimeZone">設定するタイムゾーン</param>
    ''' <returns>常にFalse</returns>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As DateTime, ByVal _TimeZone As String) As Boolean
    End Function

    ''' <summary>
    ''' V2形式のCDeviceを返します
    ''' </summary>
    ''' <returns>V2形式のCDevice</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As CDevice

        ' The file is read as V71 data and converted down to V2 in two steps. The device shell is
        ' converted first and its DeviceDataB02 separately, and only the data step is given the
        ' application options.
        Dim _oldFormat As DataObjectV71.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        Dim dev As CDevice = DataConvertV71.UnityToUnity.V71toV20.CConvertDevice.DeviceToV20(_oldFormat)
        dev.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV20.CConvertDevice.DataDataToV20(_oldFormat.DeviceDataB02, Me.AppOptionInfo)
        Return dev

    End Function

    ''' <summary>
    ''' 全てのバージョンのCDeviceを返します。
    ''' </summary>
    ''' <returns>IDevice[]</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()

        ' The single V71 read is the source for every format below. Most formats are converted
        ' straight from it, and the V40 to V20 formats are converted step by step from V34.
        Dim OldFormat As DataObjectV71.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' V70 through V50 also receive OldFormat.IsMonoMachine, while V515s and every format after
        ' it are converted without that flag.
        Dim V70 As DataObjectV70.CDevice = DataConvertV71.UnityToUnity.V71toV70.CConvertDevice.DevicetoV70(OldFormat)
        V70.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV70.CConvertDevice.DataDatatoV70(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V613 As DataObjectV613.CDevice = DataConvertV71.UnityToUnity.V71toV613.CConvertDevice.DevicetoV613(OldFormat)
        V613.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV613.CConvertDevice.DataDatatoV613(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V612 As DataObjectV612.CDevice = DataConvertV71.UnityToUnity.V71toV612.CConvertDevice.DevicetoV612(OldFormat)
        V612.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV612.CConvertDevice.DataDatatoV612(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V611 As DataObjectV611.CDevice = DataConvertV71.UnityToUnity.V71toV611.CConvertDevice.DevicetoV611(OldFormat)
        V611.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV611.CConvertDevice.DataDatatoV611(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V67 As DataObjectV67.CDevice = DataConvertV71.UnityToUnity.V71toV67.CConvertDevice.DevicetoV67(OldFormat)
        V67.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV67.CConvertDevice.DataDatatoV67(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V66s As DataObjectV66s.CDevice = DataConvertV71.UnityToUnity.V71toV66s.CConvertDevice.DevicetoV66s(OldFormat)
        V66s.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV66s.CConvertDevice.DataDatatoV66s(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V66 As DataObjectV66.CDevice = DataConvertV71.UnityToUnity.V71toV66.CConvertDevice.DevicetoV66(OldFormat)
        V66.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV66.CConvertDevice.DataDatatoV66(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V65 As DataObjectV65.CDevice = DataConvertV71.UnityToUnity.V71toV65.CConvertDevice.DevicetoV65(OldFormat)
        V65.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV65.CConvertDevice.DataDatatoV65(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V64 As DataObjectV64.CDevice = DataConvertV71.UnityToUnity.V71toV64.CConvertDevice.DevicetoV64(OldFormat)
        V64.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV64.CConvertDevice.DataDatatoV64(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V63 As DataObjectV63.CDevice = DataConvertV71.UnityToUnity.V71toV63.CConvertDevice.DevicetoV63(OldFormat)
        V63.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV63.CConvertDevice.DataDatatoV63(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V62 As DataObjectV62.CDevice = DataConvertV71.UnityToUnity.V71toV62.CConvertDevice.DevicetoV62(OldFormat)
        V62.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV62.CConvertDevice.DataDatatoV62(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V61 As DataObjectV61.CDevice = DataConvertV71.UnityToUnity.V71toV61.CConvertDevice.DeviceToV61(OldFormat)
        V61.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV61.CConvertDevice.DataDataToV61(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V60 As DataObjectV60.CDevice = DataConvertV71.UnityToUnity.V71toV60.CConvertDevice.DeviceToV60(OldFormat)
        V60.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV60.CConvertDevice.DataDataToV60(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V55 As DataObjectV55.CDevice = DataConvertV71.UnityToUnity.V71toV55.CConvertDevice.DeviceToV55(OldFormat)
        V55.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV55.CConvertDevice.DataDataToV55(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V54 As DataObjectV54.CDevice = DataConvertV71.UnityToUnity.V71toV54.CConvertDevice.DeviceToV54(OldFormat)
        V54.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV54.CConvertDevice.DataDataToV54(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V53 As DataObjectV53.CDevice = DataConvertV71.UnityToUnity.V71toV53.CConvertDevice.DeviceToV53(OldFormat)
        V53.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV53.CConvertDevice.DataDataToV53(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V521 As DataObjectV521.CDevice = DataConvertV71.UnityToUnity.V71toV521.CConvertDevice.DeviceToV521(OldFormat)
        V521.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV521.CConvertDevice.DataDataToV521(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V52 As DataObjectV52.CDevice = DataConvertV71.UnityToUnity.V71toV52.CConvertDevice.DeviceToV52(OldFormat)
        V52.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV52.CConvertDevice.DataDataToV52(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V51 As DataObjectV51.CDevice = DataConvertV71.UnityToUnity.V71toV51.CConvertDevice.DeviceToV51(OldFormat)
        V51.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV51.CConvertDevice.DataDataToV51(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V50 As DataObjectV50.CDevice = DataConvertV71.UnityToUnity.V71toV50.CConvertDevice.DeviceToV50(OldFormat)
        V50.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV50.CConvertDevice.DataDataToV50(OldFormat.DeviceDataB02, Me.AppOptionInfo, OldFormat.IsMonoMachine)

        Dim V515s As DataObjectV515s.CDevice = DataConvertV71.UnityToUnity.V71toV515s.CConvertDevice.DevicetoV515s(OldFormat)
        V515s.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV515s.CConvertDevice.DataDatatoV515s(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V512s As DataObjectV512s.CDevice = DataConvertV71.UnityToUnity.V71toV512s.CConvertDevice.Devicetov512s(OldFormat)
        V512s.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV512s.CConvertDevice.DataDatatov512s(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V511s As DataObjectV511s.CDevice = DataConvertV71.UnityToUnity.V71toV511s.CConvertDevice.Devicetov511s(OldFormat)
        V511s.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV511s.CConvertDevice.DataDatatov511s(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V422 As DataObjectV422.CDevice = DataConvertV71.UnityToUnity.V71toV422.CConvertDevice.DeviceToV422(OldFormat)
        V422.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV422.CConvertDevice.DataDataToV422(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V421 As DataObjectV421.CDevice = DataConvertV71.UnityToUnity.V71toV421.CConvertDevice.DeviceToV421(OldFormat)
        V421.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV421.CConvertDevice.DataDataToV421(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V42 As DataObjectV42.CDevice = DataConvertV71.UnityToUnity.V71toV42.CConvertDevice.DeviceToV42(OldFormat)
        V42.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV42.CConvertDevice.DataDataToV42(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V41 As DataObjectV41.CDevice = DataConvertV71.UnityToUnity.V71toV41.CConvertDevice.DeviceToV41(OldFormat)
        V41.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV41.CConvertDevice.DataDataToV41(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V401 As DataObjectV401.CDevice = DataConvertV71.UnityToUnity.V71toV401.CConvertDevice.DeviceToV401(OldFormat)
        V401.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV401.CConvertDevice.DataDataToV401(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V345 As DataObjectV345.CDevice = DataConvertV71.UnityToUnity.V71toV345.CConvertDevice.DeviceToV345(OldFormat)
        V345.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV345.CConvertDevice.DataDataToV345(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V34 As DataObjectV34.CDevice = DataConvertV71.UnityToUnity.V71toV34.CConvertDevice.DeviceToV34(OldFormat)
        V34.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV34.CConvertDevice.DataDataToV34(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        Dim V322 As DataObjectV322.CDevice = DataConvertV71.UnityToUnity.V71toV322.CConvertDevice.DeviceToV322(OldFormat)
        V322.DeviceDataB02 = DataConvertV71.UnityToUnity.V71toV322.CConvertDevice.DataDataToV322(OldFormat.DeviceDataB02, Me.AppOptionInfo)

        ' From here each format is built from the previous result rather than from V71: V34 to
        ' V40, V40 to V32, V32 to V31, then V31 to V30. A change in an earlier step therefore
        ' carries into every later one.
        Dim V40 As DataObjectV40.CDevice = DataConvertV71.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(V34)
        V40.DeviceDataB02 = DataConvertV71.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(V34.DeviceDataB02)

        Dim V32 As DataObjectV32.CDevice = DataConvertV71.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V40)
        V32.DeviceDataB02 = DataConvertV71.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V40.DeviceDataB02)

        Dim V31 As DataObjectV31.CDevice = DataConvertV71.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(V32)
        V31.DeviceDataB02 = DataConvertV71.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(V32.DeviceDataB02)

        Dim V30 As DataObjectV30.CDevice = DataConvertV71.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31)
        V30.DeviceDataB02 = DataConvertV71.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31.DeviceDataB02)

        Dim V23 As DataObjectV23.CDevice = DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30)
        V23.DeviceDataB02 = DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30.DeviceDataB02)

        ' V20 and V23 are both made from V30, so V20 does not pass through V23.
        Dim v20 As DataObject.CDevice = DataConvertV71.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(V30)
        v20.DeviceDataB02 = DataConvertV71.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(V30.DeviceDataB02)

        ' The V71 object comes first, then V613 down to V322, then the chained formats, then V70.
        ' V40 sits after V322 and V70 sits last, so the array is not in strict version order.
        ' Keep positions stable if callers index into it.
        Dim arr As IDevice() = {OldFormat, V613, V612, V611, V67, V66s, V66, V65, V64, V63, V62, V61, V60, V55, V54, V53, V521, V52, V51, V50, V515s, V512s, V511s, V422, V421, V42, V41, V401, V345, V34, V322, V40, V32, V31, V30, V23, v20, V70}
        ' The array holds the V71 source object itself rather than a converted copy, so changes a
        ' caller makes to element 0 reach the same object used for the conversions.
        Return arr

    End Function

    ''' <summary>
    ''' 最終使用日時の更新
    ''' </summary>
    ''' <param name="objDeviceManagementInfo">管理情報</param>
    ''' <remarks></remarks>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)
        ' dirty records whether any LastAccessDate changed, so the host is notified at most once
        ' and only when something was actually updated.
        Dim dirty As Boolean = False
        ' Now is read once, so every entry updated in this call gets the same timestamp.
        Dim nowDate As DateTime = Now
        'インポートは常に最終使用日時を更新する
        If Not objDeviceManagementInfo.IsLocalFileManagement Then
            ' Under local file management the Import entry is left alone, and only the four load
            ' functions below can change.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Import).LastAccessDate = nowDate
            dirty = True
        End If
        ' Add, NetworkSetting, CounterCheck and SupportTool follow the same rule. The date is
        ' updated only when DoLoad is set and either the load option is Force or the device is
        ' managed by local file. For example, with local file management and Add set to DoLoad but
        ' not Force, Add's date changes and Import's does not.
        Dim loadinfo As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Add)
        If loadinfo.DoLoad Then
            ' Or here is VB's non-short-circuit operator, so both sides are always evaluated. That
            ' is harmless here because both are plain property reads.
            If loadinfo.LoadOption = ELoadOption.Force Or objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Add).LastAccessDate = nowDate
                dirty = True
            End If
        End If
        loadinfo = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.NetworkSetting)
        If loadinfo.DoLoad Then
            If loadinfo.LoadOption = ELoadOption.Force Or objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.NetworkSetting).LastAccessDate = nowDate
                dirty = True
            End If
        End If
        loadinfo = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.CounterCheck)
        If loadinfo.DoLoad Then
            If loadinfo.LoadOption = ELoadOption.Force Or objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.CounterCheck).LastAccessDate = nowDate
                dirty = True
            End If
        End If
        loadinfo = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.SupportTool)
        If loadinfo.DoLoad Then
            If loadinfo.LoadOption = ELoadOption.Force Or objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.SupportTool).LastAccessDate = nowDate
                dirty = True
            End If
        End If
        If dirty Then
            ' The base class receives a copy, so the ByRef argument the caller passed stays
            ' separate from what the host keeps.
            MyBase.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If
    End Sub

    ''' <summary>
    ''' GUIを伴わない管理者ログインタスクを返します。
    ''' </summary>
    ''' <returns>管理者ログインタスク</returns>
	Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        ' No GUI-less admin login task is provided, so callers receive Nothing and have to handle
        ' it.
        Return Nothing
    End Function

    ''' <summary>
    ''' バルクコピーでコピー元から設定を読み込むタスク
    ''' </summary>
    ''' <param name="LogFileName">ログを吐くファイル名</param>
    ''' <returns>バルクコピーでコピー元から設定を読み込むタスク</returns>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        ' The task gets folder paths, the log file name and the plugin's crypto key at
        ' construction.
        Dim task As New CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' The task receives the result of Copy rather than the plugin's own management info, so
        ' changes made by the task do not alter the plugin's state.
        task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy
        Return task
    End Function

    ''' <summary>
    ''' バルクコピーでコピー先に設定を書き込む前に、設定の書き込み先をチェック(管理者パスワードを要求)するタスク
    ''' </summary>
    ''' <param name="LogFileName">ログを吐くファイル名</param>
    ''' <returns>バルクコピーでコピー先に設定を書き込む前に、設定の書き込み先をチェックするタスク</returns>
    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        ' No destination check task is provided, so callers receive Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' バルクコピーでコピー先に設定を書き込むタスク
    ''' </summary>
    ''' <param name="_device">書き込む設定内容</param>
    ''' <param name="LogFileName">書き込み先の情報のログを吐くファイル名</param>
    ''' <returns>バルクコピーでコピー先に設定を書き込むタスク</returns>
    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
        ' No write task is provided for bulk copy, so callers receive Nothing.
        Return Nothing
    End Function

#End Region

#Region "Method"

    ''' <summary>
    ''' 操作対象のデバイス一覧を写したオブジェクトを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim retList As New CDeviceKeyCollection
        ' The path is fixed relative to the application's startup folder, and
        ' GetTargetDeviceColorEnable builds the same path. If the file is moved, both readers have
        ' to change together.
        Dim FileName As String = Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\" + "DenebRENNEVOPh10Plugin.xml"
        retList = ReadPluginXml(FileName)

        Return retList
    End Function

    ''' <summary>
    ''' 機能を操作可能かチェックする.
    ''' </summary>
    ''' <param name="_func">チェックする機能</param>
    ''' <returns>操作可能状態 True:操作可 False:操作不可</returns>
    ''' <remarks></remarks>
    Public Overrides Function CanOperateFunctionEx(ByVal _func As EFunction, ByVal sysOid As String) As Boolean
        ' Only FileImport and FileExport can be operated. sysOid is not consulted, so the answer
        ' is the same for every device.
        Select Case _func
            Case EFunction.FileImport
                Return True
            Case EFunction.FileExport
                Return True
            Case Else
        End Select

        ' その他の場合は処理無し
        Return False
    End Function

    ''' <summary>
    ''' 情報が記述されているpluginファイルから操作対象のデバイス一覧を生成する
    ''' </summary>
    ''' <param name="_FileName">pluginファイル名</param>
    ''' <returns>デバイス一覧</returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As CDeviceKeyCollection

        ' Returns Nothing, not an empty collection, whenever loading or parsing throws, including
        ' when the file is missing or malformed.
        Dim reader As New XmlDocument
        Dim retList As New CDeviceKeyCollection
        Dim tmp As CDeviceKey

        Dim sysObjectId As String = ""
        Dim firmwareVersion As String = ""
        Dim deviceName As String = ""
        Dim count As Integer = 0

        Try
            reader.Load(_FileName)
            Dim _root As XmlNode = reader.DocumentElement

            ' Only direct children of the root named SysObjectIds are scanned, and only their
            ' direct children named SysObjectId become entries.
            For Each itemNode As XmlNode In _root.ChildNodes
                If itemNode.Name = "SysObjectIds" Then
                    For Each attributeNode As XmlNode In itemNode.ChildNodes
                        If attributeNode.Name = "SysObjectId" Then
                            For Each attrAttribute As XmlAttribute In attributeNode.Attributes
                                If attrAttribute.Name.Equals("Id") Then
                                    ' If a SysObjectId element has no Id attribute, sysObjectId
                                    ' keeps the value from the previous entry, or the empty string
                                    ' for the first one.
                                    sysObjectId = attrAttribute.InnerText
                                End If
                            Next
                            ' The XPath starts with //, so it selects every FirmwareVersion
                            ' element in the whole document, not just those under this node. The
                            ' count-th one is then taken. The nth SysObjectId is therefore paired
                            ' with the nth FirmwareVersion in document order. For example, the
                            ' third SysObjectId (count 2) gets the third FirmwareVersion element.
                            ' When there are fewer such elements than entries, Item returns
                            ' Nothing, InnerText throws, and the catch makes the whole result
                            ' Nothing.
                            firmwareVersion = attributeNode.SelectNodes("//FirmwareVersion").Item(count).InnerText
                            ' DeviceDisplayName is paired by the same document-wide position as
                            ' the firmware version.
                            deviceName = attributeNode.SelectNodes("//DeviceDisplayName").Item(count).InnerText
                            tmp = New CDeviceKey(sysObjectId, firmwareVersion, deviceName)
                            ' A copy of the key is stored, so the collection holds its own
                            ' instance.
                            retList.Add(tmp.Copy)
                            count += 1
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            retList.Clear()
            retList = Nothing
        End Try

        Return retList

    End Function

    '//CHG START 20120302 Save Color Enable
#Region "Save Color Enable"
    ''' <summary>
    ''' SysObjectIDでカラーデバイスかどうかを判定
    ''' </summary>
    ''' <returns></returns>
    Public Function IsMyDeviceColorType(ByVal strSysobjectID As String) As Boolean

        ' The table is rebuilt from the XML on every call, so edits to the file take effect on the
        ' next check. It also means each call reads and parses the file again.
        Dim ht As Hashtable = GetTargetDeviceColorEnable()
        If ht Is Nothing Then
            ' When the XML could not be read, every device is treated as not colour.
            Return False
        End If
        ' An exact key match is tried first. Otherwise each key is used as a regular expression
        ' anchored to the whole ID, and the first matching key in hashtable enumeration order
        ' decides.
        If Not ht.ContainsKey(strSysobjectID) Then
            Dim match As Boolean = False
            Dim entry As DictionaryEntry
            Dim key As String
            Dim value As Boolean = False
            For Each oEntry In ht
                entry = DirectCast(oEntry, DictionaryEntry)
                key = CStr(entry.Key)
                ' The key is inserted into the pattern unescaped, so regex characters in it keep
                ' their meaning. For example, key "a.c" becomes ^a.c$ and matches "abc", because .
                ' stands for any character.
                If System.Text.RegularExpressions.Regex.IsMatch(strSysobjectID, "^" & key & "$") Then
                    ' Stored values are text, "True" or "False", and CBool converts that text to a
                    ' Boolean.
                    value = CBool(entry.Value)
                    match = True
                End If
                If match Then Exit For
            Next
            ' Returns False when no key matches the ID either exactly or as a pattern.
            Return value
        End If

        Dim ret As String = CStr(ht(strSysobjectID))
        Dim boolValue As Boolean = False
        ' For an exact match, text that does not parse as a Boolean yields False instead of
        ' throwing.
        If Boolean.TryParse(ret, boolValue) Then
            Return boolValue
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' pluginファイルからSysObjectIDごとのカラー可否を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetTargetDeviceColorEnable() As Hashtable
        Dim ht As New Hashtable
        ' Reads the same plugin XML as GetTargetDeviceCollection, using an identically built path.
        Dim FileName As String = Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\" + "DenebRENNEVOPh10Plugin.xml"
        ht = ReadPluginXml2(FileName)

        Return ht
    End Function
    ''' <summary>
    ''' 情報が記述されているpluginファイルからSysObjectIDごとのカラー可否一覧を生成する
    ''' </summary>
    ''' <param name="_FileName">pluginファイル名</param>
    ''' <returns>カラー可否一覧</returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml2(ByVal _FileName As String) As Hashtable

        ' Maps each SysObjectId's Id attribute to its colour flag kept as text. Returns Nothing
        ' when reading throws.
        Dim reader As New XmlDocument
        Dim ht As New Hashtable

        Dim sysObjectId As String = ""
        Dim isColor As String = ""
        Dim count As Integer = 0

        Try
            reader.Load(_FileName)
            Dim _root As XmlNode = reader.DocumentElement

            For Each itemNode As XmlNode In _root.ChildNodes
                If itemNode.Name = "SysObjectIds" Then
                    For Each attributeNode As XmlNode In itemNode.ChildNodes
                        If attributeNode.Name = "SysObjectId" Then
                            For Each attrAttribute As XmlAttribute In attributeNode.Attributes
                                If attrAttribute.Name.Equals("Id") Then
                                    sysObjectId = attrAttribute.InnerText
                                End If
                            Next

                            ' When the document has no ColorMachine element anywhere, every entry
                            ' is marked colour with the text "True".
                            If attributeNode.SelectNodes("//ColorMachine").Count = 0 Then
                                isColor = Boolean.TrueString
                            Else
                                ' Like the firmware lookup, this uses the document-wide count-th
                                ' ColorMachine element. If some entries have ColorMachine and
                                ' others do not, the flags are paired by position, not by parent.
                                ' Running out of elements makes InnerText throw and the whole
                                ' table Nothing.
                                isColor = attributeNode.SelectNodes("//ColorMachine").Item(count).InnerText
                            End If

                            ' Hashtable.Add throws on a duplicate Id. The catch then returns
                            ' Nothing, and IsMyDeviceColorType reports False for every device.
                            ht.Add(sysObjectId, isColor)
                            count += 1
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ht.Clear()
            ht = Nothing
        End Try

        Return ht

    End Function

#End Region
    '//CHG END
#End Region


End Class
