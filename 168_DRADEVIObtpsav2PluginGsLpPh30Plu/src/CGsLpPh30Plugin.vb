' Connects a device-management host to one family of devices through the AbstractDevicePlugin
' overrides, and hands most of the work to MainControl, SdkLibV23 and DataConvertV23 classes. The
' field m_TargetDeviceManagementInfo is the shared state. GetDeviceInfoFormImpl and a successful
' ConfirmAdmin replace it, while the date-time call and the bulk-copy task factories read it and
' pass a Copy() onward. Local files are read as V23 data and converted down to V20 when the host
' asks for older formats. NotifyLastAccessDate stamps load configurations with the current time
' and reports a copy back to the host, and GetTargetDeviceCollection lists the device keys this
' plugin claims for bulk copy.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.Windows.Forms

Public Class CGsLpPh30Plugin
    Inherits InterfaceDefine.AbstractDevicePlugin

#Region "AbstractDevicePlugin Method"
    ''' <summary>
    ''' プラグインによる機器登録機能
    ''' </summary>
    ''' <returns>機器管理画面のForm</returns>
    Protected Overrides Function GetDeviceInfoFormImpl() As Form

        ' The log file is created before any control is built, so logging during the load below
        ' has a file to write to; the empty string is passed as given.
        Library.CResource.CreateLogFile("")

        ' The load control receives the current management info, the data, log and help folder
        ' paths and this plugin; its last two arguments are Nothing and False as shown.
        Dim MainLoad As New MainControl.CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)

        ' FirstLoadDeviceSetting yields the device view form, or Nothing when no form is produced;
        ' Nothing is returned to the caller unchanged and leaves the field as it was.
        Dim ret As Form = MainLoad.FirstLoadDeviceSetting()
        If Not ret Is Nothing Then
            ' DirectCast requires any non-Nothing form to be a GUI.Main.FDeviceView, otherwise an
            ' InvalidCastException is thrown; the form's management info then replaces the
            ' plugin's own.
            Me.m_TargetDeviceManagementInfo = DirectCast(ret, GUI.Main.FDeviceView).TargetDeviceManagementInfo
            With Me.m_TargetDeviceManagementInfo
                ' Validater is initialised only after the field has been replaced, so it sees the
                ' market area, storage mode and host address from the form rather than the earlier
                ' values.
                Define.Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If
        Return ret
    End Function

#End Region

#Region "AbstractDevicePlugin－BulkCopy"
    ''' <summary>機器の対象キー情報を返す（一括コピー用）</summary>
    ''' <returns></returns>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection

        ' The bulk-copy key set is the same fixed list built by GetTargetDeviceCollection, rebuilt
        ' with 40 keys on each call.
        Return GetTargetDeviceCollection()

    End Function

    ''' <summary>ローカルファイルの保存を行う</summary>
    ''' <param name="loadFilename">読込元ファイル名称</param>
    ''' <param name="loadCryptoKey">暗号化キー</param>
    ''' <param name="saveFileName">保存先ファイル</param>
    ''' <param name="saveCryptoKey">保存時に設定する暗号化パスワード</param>
    ''' <returns></returns>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String _
                                            , ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean

        Dim result As Boolean

        ' Reading, re-encrypting and writing are all done by CLocalFileConctol; this plugin only
        ' adds its current management info and help folder path, and passes back the Boolean it
        ' returns.
        result = MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)

        Return result

    End Function

    ''' <summary>
    ''' マーケットエリアの選択項目を設定する。
    ''' </summary>
    ''' <param name="_targetCombobox">設定対象のコンボボックス</param>
    ''' <returns></returns>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList

        ' Three items in fixed order, Japan, NorthAmerica and Europe; the first argument is the
        ' stored value and the second the localised text looked up from resources.
        Dim marketAreaList As New ArrayList
        marketAreaList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", Library.CResource.GetResource("MarketArea.Japan", "", "")))
        marketAreaList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", Library.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        marketAreaList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", Library.CResource.GetResource("MarketArea.Europe", "", "")))

        ' ValueMember and DisplayMember name properties of CComboBoxListItem; the caller gets the
        ' list through the combo box binding, since the function itself returns Nothing.
        _targetCombobox.DataSource = marketAreaList
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

        Return Nothing

    End Function

#End Region

#Region "自プラグイン"
    ''' <summary>
    ''' パスワードのチェックを行う
    ''' </summary>
    ''' <param name="password"></param>
    ''' <returns></returns>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean

        ' The password check runs on a control built from the current management info and this
        ' plugin.
        Dim control As New MainControl.CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)

        Dim ret As Boolean = control.Execute(password)

        If (ret) Then
            ' Only a successful check updates the field, with a Copy() of the control's info; on
            ' failure the plugin's info stays as it was.
            Me.m_TargetDeviceManagementInfo = control.DeviceManagementInfo.Copy()
        End If

        Return ret

    End Function

    ''' <summary>
    ''' 管理者パスワード変更を行う。
    ''' </summary>
    ''' <param name="oldPassword"></param>
    ''' <param name="newPassword"></param>
    ''' <returns>成否</returns>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean

        Dim retFlg As Boolean = False

        Return retFlg

    End Function

    ''' <summary>
    ''' 時刻設定を行う。
    ''' </summary>
    ''' <param name="password">パスワード</param>
    ''' <param name="parentForm">親フォーム</param>
    ''' <param name="_DateTime">日付</param>
    ''' <returns>成否</returns>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean

        ' The password is written into a Copy(), so the plugin's own management info never
        ' receives it.
        Dim device = Me.TargetDeviceManagementInfo.Copy()
        device.AdminInfo.Password = password

        ' The controller takes the copy, the folder paths, the crypto key, the local-PC flag and
        ' the parent form; the two trailing True arguments are passed as shown.
        Dim v23Controller As SdkLibV23.PublicInterface.CSetDateTimeController = New SdkLibV23.PublicInterface.CSetDateTimeController(LogFolderPath, DataFolderPath, CryptoKey, _
                                                                                                                                        device, _SetToLocalPc, parentForm, True, True)
        ' Date, then time zone, then its Enable flag are set before Execute, so Execute works with
        ' the complete setting.
        v23Controller.DateTimeSetting.Update(_DateTime)
        v23Controller.DateTimeSetting.ComDateTime.TimeZone2 = DataObjectV23.Device.Common.CCommonTimeAccessValue.CreateTimeZone2(_TimeZone)
        ' Enable is a string property here, so it gets Boolean.TrueString ("True") rather than a
        ' Boolean value.
        v23Controller.DateTimeSetting.ComDateTime.TimeZone2.Enable = Boolean.TrueString
        v23Controller.Execute()

        ' The outcome is read from LoadResult after Execute; True maps to True and anything else
        ' to False.
        If v23Controller.LoadResult Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "CDevicePluginInterface Method"

    ''' <summary>
    ''' プラグイン側バージョンのファイルをV20データに変換する
    ''' </summary>
    ''' <param name="fileName">変換対象のファイル</param>
    ''' <returns>v20データ</returns>
    Public Overrides Function ConvertToV2DataFormat(fileName As String, cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.CDevice

        ' The file is always read as V23 data with the given key, whatever format the host
        ' expects.
        Dim v23device = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' The device is converted to V20, then its DeviceDataB02 part is converted by a separate
        ' call and assigned, so the result carries both pieces.
        Dim v20Device = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(v23device)
        v20Device.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23device.DeviceDataB02)

        Return v20Device

    End Function

    ''' <summary>
    ''' プラグイン側バージョンのファイルをV20,V23データに変換する
    ''' </summary>
    ''' <param name="fileName">変換対象のファイル（プラグイン側バージョン）</param>
    ''' <param name="cryptoKey">暗号キー</param>
    ''' <returns>V20,V23データ</returns>
    ''' <remarks>ユーザーが選択したのが、プラグイン側バージョンの場合、下位互換変換も行う</remarks>
    Public Overrides Function ConvertToAllDataFormat(fileName As String, cryptoKey As String) As DataObject.IDevice()

        Dim v23device = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        Dim v20Device = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(v23device)
        v20Device.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23device.DeviceDataB02)

        ' ret(1) declares an upper bound of 1, giving two slots: index 0 holds the V23 device as
        ' read and index 1 its V20 conversion.
        Dim ret(1) As DataObject.IDevice
        ret(0) = v23device
        ret(1) = v20Device

        Return ret

    End Function

#End Region

#Region "notify_machine_info_updated"

    ''' <summary>
    ''' 画面、コマンドからデータ更新系の処理完了時に呼ばれる。
    ''' 最終アクセス日時を更新する。
    ''' </summary>
    ''' <param name="objDeviceManagementInfo">対象の機器管理情報</param>
    ''' <remarks>Load,SaveLocalFile処理完了後にホストから実行される</remarks>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

        ' isChanged records whether any entry was stamped, so the host is notified only when
        ' something changed.
        Dim isChanged As Boolean = False
        ' Now is read once, so every stamped entry gets the same timestamp.
        Dim currentDateTime As Date = Now

        ' 機器情報
        If (Not objDeviceManagementInfo.IsLocalFileManagement) Then
            ' The device-information entry is stamped only when the data is not local-file
            ' managed.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.DeviceInfo).LastAccessDate = currentDateTime
            isChanged = True
        End If

        ' ログイン設定情報
        ' 表示権限のある項目が1項目でもある場合に更新
        Dim loginSettingLoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.LoginSetting)

        ' Login settings are stamped only when loaded and either exported including hidden items
        ' or local-file managed; with DoLoad True and IsLocalFileManagement True the entry is
        ' stamped whatever LoadOption is, while DoLoad False skips it in every case.
        If loginSettingLoadConfig.DoLoad Then
            If loginSettingLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.ExportIncludeHide OrElse _
                objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.LoginSetting).LastAccessDate = currentDateTime
                isChanged = True

            End If
        End If


        ' 宛名設定情報
        ' 表示権限のある項目が1項目でもある場合に更新
        Dim addressLoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Addressee)

        ' Same rule as for login settings, applied to the addressee entry.
        If addressLoadConfig.DoLoad Then
            If addressLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.ExportIncludeHide OrElse _
                objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.Addressee).LastAccessDate = currentDateTime
                isChanged = True

            End If
        End If

        ' 履歴認証情報
        ' 表示権限のある項目が1項目でもある場合に更新
        Dim historySettingLoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.HistoryReAuthFuncSetting)

        ' Same rule again for the history re-authentication entry; a device that is not local-file
        ' managed and loads this entry with a LoadOption other than ExportIncludeHide leaves its
        ' LastAccessDate as it was.
        If historySettingLoadConfig.DoLoad Then
            If historySettingLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.ExportIncludeHide OrElse _
                objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.HistoryReAuthFuncSetting).LastAccessDate = currentDateTime
                isChanged = True

            End If
        End If

        ' Data that is not local-file managed always sets isChanged through the device-information
        ' stamp, so only local-file managed data with no qualifying entry skips the notice; the
        ' host gets a Copy(), while the caller sees the changes made to the argument itself.
        If (isChanged) Then

            ' メインループに機器管理情報の更新を通知する
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy())

        End If

    End Sub

#End Region

#Region "Bulk Copy Task"
    ''' <summary>
    ''' The task is only configured here; it runs when the caller executes it.
    ''' </summary>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As InterfaceDefine.IExecutableTask
        Dim task As New SdkLibV23.ExecutableTask.CConfirmAdminTask(Me.LogFolderPath, Me.DataFolderPath, Me.CryptoKey)
        ' Each task gets a Copy() of the target info rather than the field itself, and all four
        ' factories in this region follow this pattern.
        task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()

        Return task

    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
        ' Unlike the confirm task, the load, destination-confirm and write tasks also receive the
        ' caller's log file name.
        Dim task As New SdkLibV23.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()

        Return task

    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
        Dim task As New SdkLibV23.ExecutableTask.CBulkCopyDestinationConfirmTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()

        Return task

    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DataObject.CDevice, ByVal LogFileName As String) As InterfaceDefine.IExecutableTask
        Dim task As New SdkLibV23.ExecutableTask.CBulkCopyWriteTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        ' The write task is the only one given a device, and that device is assigned as passed,
        ' without a copy.
        task.Device = _device
        task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()

        Return task

    End Function
#End Region

#Region "自クラス独自メソッド"

    ''' <summary>
    ''' A new collection is built on each call with 40 keys, 20 in each of two groups, each key
    ''' holding an identifier string, the version "2.3" and a display name.
    ''' </summary>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim retCollection As New CDeviceKeyCollection

        ' lp
        Dim targetKey As New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.3.1.2", "2.3", "DRADEVIO bizhub 750/600")
        ' Each key is added as a Copy(); targetKey is then reassigned to a new key for the next
        ' entry.
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.3.2.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.3.3.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.3.4.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.4.1.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.4.2.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.4.3.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.4.4.2", "2.3", "DRADEVIO bizhub 750/600")
        retCollection.Add(targetKey.Copy())
        ' The display name changes here while the version stays "2.3"; several keys with different
        ' identifiers share one display name.
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.18.1.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.18.2.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.18.3.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.18.4.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.19.1.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.19.2.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.19.3.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.19.4.2", "2.3", "DRADEVIO bizhub 500/420")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.32.1.2", "2.3", "DRADEVIO bizhub 360")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.32.2.2", "2.3", "DRADEVIO bizhub 360")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.32.3.2", "2.3", "DRADEVIO bizhub 360")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.32.4.2", "2.3", "DRADEVIO bizhub 360")
        retCollection.Add(targetKey.Copy())

        ' GeneralBW-1
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.3.1.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.3.2.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.3.3.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.3.4.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.4.1.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.4.2.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.4.3.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.4.4.2", "2.3", "Generic 75/60BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.18.1.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.18.2.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.18.3.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.18.4.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.19.1.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.19.2.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.19.3.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.19.4.2", "2.3", "Generic 50/42BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.32.1.2", "2.3", "Generic 36BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.32.2.2", "2.3", "Generic 36BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.32.3.2", "2.3", "Generic 36BW-1")
        retCollection.Add(targetKey.Copy())
        targetKey = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.32.4.2", "2.3", "Generic 36BW-1")
        retCollection.Add(targetKey.Copy())

        ' Callers receive the keys in the order they were added, first group before second.
        Return retCollection
    End Function

#End Region

End Class
