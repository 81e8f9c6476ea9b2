' Acts as the device plugin for one family of models: it reports which models it supports and
' which are color machines by reading a plugin XML file, opens the device settings form, checks
' the admin password, and converts a stored local device file into a range of older data formats.
' The field m_TargetDeviceManagementInfo is the shared state: the form load and a successful admin
' check replace it, and the save, password-check and bulk-copy methods read it. The settings form
' must load before validation is used, because the validator is only initialised once that form
' has loaded. NotifyLastAccessDate stamps access times on the caller's management info and passes
' a copy on through the change notification.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

''' <summary>
''' The Protected *Impl overrides and the Public Overrides members fill the AbstractDevicePlugin
''' contract; the Public non-override helpers below read the plugin XML.
''' </summary>
Public Class CIT5Ph33Plugin
    Inherits v2.Plugin.InterfaceDefine.AbstractDevicePlugin

#Region "Public Method"

    ' Pluginインターフェース実装

    ' Pluginの機種対応リスト取得
    Protected Overrides Function GetTargetKeyCollectionImpl() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' The list is read from the plugin XML again on every call, so it is Nothing whenever that
        ' file cannot be read.
        Return Me.GetTargetDeviceCollection()
    End Function

    ' 端末情報コントロール取得
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        ' The log file is created with an empty argument before the load control is built, so the
        ' control can log from its first step.
        CResource.CreateLogFile("")
        ' コントロールのロード
        Dim form As System.Windows.Forms.Form
        ' The load control gets the current management info, the data, log and help folders, and
        ' the plugin itself.
        Dim f As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, _
                                               Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)
        ' コントロールのFirstLoad
        form = f.FirstLoadDeviceSetting()

        ' When the first load gives no form, the management info and the validator stay as they
        ' were.
        If form IsNot Nothing Then
            ' The cast requires the returned form to be an FDeviceView; any other form type raises
            ' InvalidCastException here.
            Me.m_TargetDeviceManagementInfo = CType(form, v4.Plugin.IT5Ph33Plugin.GUI.Main.FDeviceView).TargetDeviceManagementInfo
            Dim tmpParam As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo = Me.m_TargetDeviceManagementInfo
            ' The validator takes the market area, the local-file mode and the host address from
            ' the management info just read from the form, so later validation follows the device
            ' that was loaded.
            Validater.Init(Me.DataFolderPath, tmpParam.MarketArea, tmpParam.IsLocalFileManagement, tmpParam.HostAddress)
            ' Only the local reference is cleared; the field still holds the same object.
            tmpParam = Nothing
        End If

        Return form
    End Function

    'ローカルファイルデータ保存処理
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' ローカルファイルのコピー・保存処理
        Dim bRet As Boolean = v4.Plugin.IT5Ph33Plugin.MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, _
                                                                   Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)

        ' The result of the copy-and-save done by CLocalFileConctol is passed straight back.
        Return bRet
    End Function
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        Dim value As New System.Collections.ArrayList
        ' Each item pairs a fixed English key, used as the bound value, with display text looked
        ' up from the resources.
        value.Add(New v2.Library.Combo.CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        value.Add(New v2.Library.Combo.CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        value.Add(New v2.Library.Combo.CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))
        _targetCombobox.DataSource = value
        ' These are the property names of CComboBoxListItem that the combo box binds to.
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        ' The list reaches the caller only through the combo box's DataSource; the return value is
        ' always Nothing.
        Return Nothing
    End Function
    ' 管理者パスワードを確認するGUIを表示し、認証状態を返す
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        ' 認証コントロールの実行
        Dim control As New DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        ' The stored info is replaced by a copy of the control's info only when authentication
        ' succeeds; a failed check leaves the field as it was.
        Dim outValue As Boolean = control.Execute(password)
        If outValue Then
            ' 認証成功時は保持している管理対象端末情報を更新する
            Me.m_TargetDeviceManagementInfo = control.DeviceManagementInfo.Copy()
        End If
        Return outValue
    End Function

    ' 管理者パスワードを変更する。変更した場合はTrueを返す
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean
        Return False
    End Function

    ' 端末の時計設定を取得する
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, _
        ByRef outDateTime As System.DateTime, ByRef outTimeZone As String) As Boolean
        Return False
    End Function

    ' 端末の時計設定を行う
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As System.DateTime, ByVal _TimeZone As String) As Boolean
        Return False
    End Function

    ' Bulk Copy Utility用 Device情報変換処理（TargetDeviceList情報含む）
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.CDevice

        ' The device is read from the local file with the given key in V67 form; the device fields
        ' and the B02 data are converted in two separate steps.
        Dim device As v4.DataObjectV67.CDevice = v4.Plugin.IT5Ph33Plugin.MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' Device情報
        Dim v20Device As v2.DataObject.CDevice = v4.DataConvertV67.UnityToUnity.V67toV20.CConvertDevice.DeviceToV20(device)

        ' DeviceData(ExtractHistory)情報
        v20Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV20.CConvertDevice.DataDataToV20(device.DeviceDataB02, Me.AppOptionInfo)

        Return v20Device

    End Function
    ' AllBackup用 Device情報変換処理
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.IDevice()

        ' Every conversion below starts from this one V67 object, apart from the v40-to-v20 chain
        ' further down.
        Dim device As v4.DataObjectV67.CDevice = v4.Plugin.IT5Ph33Plugin.MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        'PluginのDeviceは使い回しがないのでここで全バージョンに変換する
        Dim v66sDevice As v4.DataObjectV66s.CDevice = v4.DataConvertV67.UnityToUnity.V67toV66s.CConvertDevice.DevicetoV66s(device)
        v66sDevice.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV66s.CConvertDevice.DataDatatoV66s(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v66Device As v4.DataObjectV66.CDevice = v4.DataConvertV67.UnityToUnity.V67toV66.CConvertDevice.DevicetoV66(device)
        v66Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV66.CConvertDevice.DataDatatoV66(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v65Device As v4.DataObjectV65.CDevice = v4.DataConvertV67.UnityToUnity.V67toV65.CConvertDevice.DevicetoV65(device)
        v65Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV65.CConvertDevice.DataDatatoV65(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v64Device As v4.DataObjectV64.CDevice = v4.DataConvertV67.UnityToUnity.V67toV64.CConvertDevice.DevicetoV64(device)
        v64Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV64.CConvertDevice.DataDatatoV64(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v63Device As v4.DataObjectV63.CDevice = v4.DataConvertV67.UnityToUnity.V67toV63.CConvertDevice.DevicetoV63(device)
        v63Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV63.CConvertDevice.DataDatatoV63(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v62Device As v4.DataObjectV62.CDevice = v4.DataConvertV67.UnityToUnity.V67toV62.CConvertDevice.DevicetoV62(device)
        v62Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV62.CConvertDevice.DataDatatoV62(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v61Device As v4.DataObjectV61.CDevice = v4.DataConvertV67.UnityToUnity.V67toV61.CConvertDevice.DeviceToV61(device)
        v61Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV61.CConvertDevice.DataDataToV61(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v60Device As v4.DataObjectV60.CDevice = v4.DataConvertV67.UnityToUnity.V67toV60.CConvertDevice.DeviceToV60(device)
        v60Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV60.CConvertDevice.DataDataToV60(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v55Device As v4.DataObjectV55.CDevice = v4.DataConvertV67.UnityToUnity.V67toV55.CConvertDevice.DeviceToV55(device)
        v55Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV55.CConvertDevice.DataDataToV55(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v54Device As v4.DataObjectV54.CDevice = v4.DataConvertV67.UnityToUnity.V67toV54.CConvertDevice.DeviceToV54(device)
        v54Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV54.CConvertDevice.DataDataToV54(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v53Device As v4.DataObjectV53.CDevice = v4.DataConvertV67.UnityToUnity.V67toV53.CConvertDevice.DeviceToV53(device)
        v53Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV53.CConvertDevice.DataDataToV53(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        ' Go by the declared types, not the variable names: v52Device holds V521, v51Device holds
        ' V52, v50Device holds V51, and v501Device holds V50.
        Dim v52Device As v4.DataObjectV521.CDevice = v4.DataConvertV67.UnityToUnity.V67toV521.CConvertDevice.DeviceToV521(device)
        v52Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV521.CConvertDevice.DataDataToV521(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v51Device As v4.DataObjectV52.CDevice = v4.DataConvertV67.UnityToUnity.V67toV52.CConvertDevice.DeviceToV52(device)
        v51Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV52.CConvertDevice.DataDataToV52(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v50Device As v4.DataObjectV51.CDevice = v4.DataConvertV67.UnityToUnity.V67toV51.CConvertDevice.DeviceToV51(device)
        v50Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV51.CConvertDevice.DataDataToV51(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        Dim v501Device As v4.DataObjectV50.CDevice = v4.DataConvertV67.UnityToUnity.V67toV50.CConvertDevice.DeviceToV50(device)
        v501Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV50.CConvertDevice.DataDataToV50(device.DeviceDataB02, Me.AppOptionInfo, device.IsMonoMachine)
        ' The v515s, v512s, v511s and all v4x/v3x targets below take no IsMonoMachine argument.
        Dim v515sDevice As v4.DataObjectV515s.CDevice = v4.DataConvertV67.UnityToUnity.V67toV515s.CConvertDevice.DevicetoV515s(device)
        v515sDevice.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV515s.CConvertDevice.DataDatatoV515s(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v512sDevice As v4.DataObjectV512s.CDevice = v4.DataConvertV67.UnityToUnity.V67toV512s.CConvertDevice.Devicetov512s(device)
        v512sDevice.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV512s.CConvertDevice.DataDatatov512s(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v511sDevice As v4.DataObjectV511s.CDevice = v4.DataConvertV67.UnityToUnity.V67toV511s.CConvertDevice.Devicetov511s(device)
        v511sDevice.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV511s.CConvertDevice.DataDatatov511s(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v422Device As v4.DataObjectV422.CDevice = v4.DataConvertV67.UnityToUnity.V67toV422.CConvertDevice.DeviceToV422(device)
        v422Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV422.CConvertDevice.DataDataToV422(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v421Device As v4.DataObjectV421.CDevice = v4.DataConvertV67.UnityToUnity.V67toV421.CConvertDevice.DeviceToV421(device)
        v421Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV421.CConvertDevice.DataDataToV421(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v42Device As v4.DataObjectV42.CDevice = v4.DataConvertV67.UnityToUnity.V67toV42.CConvertDevice.DeviceToV42(device)
        v42Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV42.CConvertDevice.DataDataToV42(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v41Device As v4.DataObjectV41.CDevice = v4.DataConvertV67.UnityToUnity.V67toV41.CConvertDevice.DeviceToV41(device)
        v41Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV41.CConvertDevice.DataDataToV41(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v401Device As v4.DataObjectV401.CDevice = v4.DataConvertV67.UnityToUnity.V67toV401.CConvertDevice.DeviceToV401(device)
        v401Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV401.CConvertDevice.DataDataToV401(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v345Device As v4.DataObjectV345.CDevice = v4.DataConvertV67.UnityToUnity.V67toV345.CConvertDevice.DeviceToV345(device)
        v345Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV345.CConvertDevice.DataDataToV345(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v34Device As v4.DataObjectV34.CDevice = v4.DataConvertV67.UnityToUnity.V67toV34.CConvertDevice.DeviceToV34(device)
        v34Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV34.CConvertDevice.DataDataToV34(device.DeviceDataB02, Me.AppOptionInfo)
        Dim v322Device As v4.DataObjectV322.CDevice = v4.DataConvertV67.UnityToUnity.V67toV322.CConvertDevice.DeviceToV322(device)
        v322Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V67toV322.CConvertDevice.DataDataToV322(device.DeviceDataB02, Me.AppOptionInfo)

        ' V40 is built from the V34 result, not from V67, and V32, V31 and V30 follow in a chain,
        ' so a change to the V34 conversion flows through all of them.
        Dim v40Device As v4.DataObjectV40.CDevice = v4.DataConvertV67.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(v34Device)
        v40Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(v34Device.DeviceDataB02)

        Dim v32Device As v3.DataObjectV32.CDevice = v4.DataConvertV67.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(v40Device)
        v32Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(v40Device.DeviceDataB02)

        Dim v31Device As v3.DataObjectV31.CDevice = v4.DataConvertV67.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(v32Device)
        v31Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(v32Device.DeviceDataB02)

        Dim v30Device As v3.DataObjectV30.CDevice = v4.DataConvertV67.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(v31Device)
        v30Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(v31Device.DeviceDataB02)

        ' V23 and V20 both branch off the V30 result; neither depends on the other.
        Dim v23Device As v2.DataObjectV23.CDevice = v4.DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(v30Device)
        v23Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30Device.DeviceDataB02)

        Dim v20Device As v2.DataObject.CDevice = v4.DataConvertV67.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(v30Device)
        v20Device.DeviceDataB02 = v4.DataConvertV67.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(v30Device.DeviceDataB02)

        '全バージョンデータ配列作成
        Dim allDevices(32) As v2.DataObject.IDevice
        ' The array has an upper bound of 32, so it holds 33 entries: index 0 is the unconverted
        ' V67 device, then the formats in the order they were converted above, with the chained
        ' v40-to-v20 results last; adding a format means raising the bound.
        allDevices(0) = device
        allDevices(1) = v66sDevice
        allDevices(2) = v66Device
        allDevices(3) = v65Device
        allDevices(4) = v64Device
        allDevices(5) = v63Device
        allDevices(6) = v62Device
        allDevices(7) = v61Device
        allDevices(8) = v60Device
        allDevices(9) = v55Device
        allDevices(10) = v54Device
        allDevices(11) = v53Device
        allDevices(12) = v52Device
        allDevices(13) = v51Device
        allDevices(14) = v50Device
        allDevices(15) = v501Device
        allDevices(16) = v515sDevice
        allDevices(17) = v512sDevice
        allDevices(18) = v511sDevice
        allDevices(19) = v422Device
        allDevices(20) = v421Device
        allDevices(21) = v42Device
        allDevices(22) = v41Device
        allDevices(23) = v401Device
        allDevices(24) = v345Device
        allDevices(25) = v34Device
        allDevices(26) = v322Device
        allDevices(27) = v40Device
        allDevices(28) = v32Device
        allDevices(29) = v31Device
        allDevices(30) = v30Device
        allDevices(31) = v23Device
        allDevices(32) = v20Device

        Return allDevices

    End Function

    ' システム日時が更新された場合、最終アクセス日時が更新されていることの通知を受ける
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

        ' Three CLoadConfig locals are used for the Counter, CopySetting and ScanSetting entries;
        ' all writes go through ItemByFunction on the caller's object, which is passed ByRef and
        ' changed in place.
        Dim setting As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        Dim copySetting As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        Dim counterSetting As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        Dim isChanged As Boolean = False
        ' One timestamp is taken up front, so every entry updated in this call gets exactly the
        ' same LastAccessDate.
        Dim NowTime As DateTime = Now

        ' DeviceCapability取得
        If objDeviceManagementInfo.IsLocalFileManagement = False Then
            ' DeviceCapability is stamped whenever management is not from a local file, with no
            ' DoLoad or LoadOption check.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.DeviceCapability).LastAccessDate = NowTime
            isChanged = True
        End If

        'Counter取得
        counterSetting = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Counter)

        ' Counter is stamped only when it is set to load and either loads from the device or
        ' management is local-file; for example, DoLoad with a non-device LoadOption under
        ' local-file management is still stamped.
        If counterSetting.DoLoad Then
            If counterSetting.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Counter).LastAccessDate = NowTime
                isChanged = True
            End If
        End If

        ' Copyセッティングデータを取得
        setting = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CopySetting)

        ' The CopySetting entry follows the same DoLoad and (FromDevice or local-file) rule as
        ' Counter.
        If setting.DoLoad Then
            ' Copyセッティングの取得設定が「デバイスから取得」もしくは「ローカルファイル管理」の場合のみ更新時間を書き換える
            If setting.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CopySetting).LastAccessDate = NowTime
                isChanged = True
            End If
        End If

        ' Scanセッティングデータを取得
        copySetting = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ScanSetting)

        ' Despite its name, copySetting holds the ScanSetting entry here, and the same DoLoad and
        ' (FromDevice or local-file) rule applies.
        If copySetting.DoLoad Then
            ' Scanセッティングの取得設定が「デバイスから取得」もしくは「ローカルファイル管理」の場合のみ更新時間を書き換える
            If copySetting.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ScanSetting).LastAccessDate = NowTime
                isChanged = True
            End If
        End If

        ' 変更があった場合、変更通知を呼び出す
        If isChanged = True Then
            ' The notification fires only when at least one entry was stamped, and it passes the
            ' result of Copy() rather than the caller's object.
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy())
        End If

    End Sub

    ''' <summary>
    ''' 管理者パスワードを確認するGUIを表示せずに認証を行うためのタスクを取得する
    ''' </summary>
    ''' <returns>認証機能を実装していない場合はNothing</returns>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As v2.Plugin.InterfaceDefine.IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' Bulk Copy Utility Source Device Load用の処理タスク情報を取得します.
    ''' </summary>
    ''' <param name="LogFileName">Logファイル名</param>
    ''' <returns>Task情報</returns>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        ' The task gets the log and data folders and the plugin's CryptoKey, plus its own Copy of
        ' the management info, so it does not hold the plugin's object.
        Dim DeviceLoadTask As New v4.SdkLibV67.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        DeviceLoadTask.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()
        Return DeviceLoadTask
    End Function

    ''' <summary>
    ''' Bulk Copy Utility Destination Device Confirm用の処理タスク情報を取得します.
    ''' </summary>
    ''' <param name="LogFileName">Logファイル名</param>
    ''' <returns>Task情報</returns>
    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' Bulk Copy Utility Write実行のための処理タスク情報を取得します.
    ''' </summary>
    ''' <param name="_device">書き込み対象Device</param>
    ''' <param name="LogFileName">Logファイル名</param>
    ''' <returns>Task情報</returns>
    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As v2.DataObject.CDevice, ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        Return Nothing
    End Function
#End Region

#Region "Private Method"
    '作業置き場
    Public Function GetTargetDeviceCollection() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' The new collection is discarded at once; the result of ReadPluginXml, possibly Nothing,
        ' is what gets returned.
        Dim collection As New v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' The file is looked up as plugins\PSDA\runtime\plugins\IT5Ph33Plugin.xml under the
        ' application's startup folder.
        collection = ReadPluginXml(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "plugins\PSDA\runtime\plugins") & "\IT5Ph33Plugin.xml")
        Return collection
    End Function

    ''' <summary>
    ''' Only ScanTest and OverwriteAllhistory report True; every other function reports False
    ''' whatever sysOid is.
    ''' </summary>
    Public Overloads Overrides Function CanOperateFunctionEx(ByVal _func As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction, ByVal sysOid As String) As Boolean

        Select Case (_func)
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ScanTest
                Return True
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.OverwriteAllhistory
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Builds one device key per SysObjectId element from its Id attribute and the matching
    ''' firmware version and display name.
    ''' </summary>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        Dim xdoc As New System.Xml.XmlDocument
        Dim fdevice As System.Xml.XmlNode
        Dim i As Integer
        Dim SysId As String
        Dim FirmVer As String
        Dim DevName As String


        Dim collection As New v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Dim targetKey As v2.Plugin.InterfaceDefine.CDeviceKey


        SysId = ""
        FirmVer = ""
        DevName = ""
        i = 0

        Try
            ' With no resolver, external DTDs and entities are not fetched while loading.
            xdoc.XmlResolver = Nothing
            xdoc.Load(_FileName)

            fdevice = xdoc.DocumentElement
            ' The expected layout is root, then SysObjectIds, then SysObjectId elements that carry
            ' an Id attribute.
            For Each topNode As System.Xml.XmlNode In fdevice.ChildNodes
                If topNode.Name = "SysObjectIds" Then
                    For Each f_devices As System.Xml.XmlNode In topNode.ChildNodes
                        If f_devices.Name = "SysObjectId" Then
                            ' If an element has no Id attribute, SysId keeps the value from the
                            ' previous element, or the empty string for the first one.
                            For Each attrib As System.Xml.XmlAttribute In f_devices.Attributes
                                If attrib.Name.Equals("Id") Then
                                    SysId = attrib.InnerText
                                End If
                            Next

                            ' The "//" query searches the whole document, not just this element,
                            ' so the i-th SysObjectId is paired with the i-th FirmwareVersion and
                            ' DeviceDisplayName in document order; for example, the third
                            ' SysObjectId (i = 2) takes the third of each. With fewer such
                            ' elements, Item(i) gives Nothing, InnerText throws, and the whole
                            ' result becomes Nothing.
                            FirmVer = f_devices.SelectNodes("//FirmwareVersion").Item(i).InnerText
                            DevName = f_devices.SelectNodes("//DeviceDisplayName").Item(i).InnerText

                            targetKey = New v2.Plugin.InterfaceDefine.CDeviceKey(SysId, FirmVer, DevName)
                            ' A Copy of the key is stored, so the collection entries do not share
                            ' the local instance.
                            collection.Add(targetKey.Copy())
                            ' i counts SysObjectId elements across every SysObjectIds group,
                            ' keeping the pairing document-wide.
                            i = (i + 1)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' Any exception discards what was read so far, and the caller receives Nothing rather
            ' than a partial list.
            collection.Clear()
            collection = Nothing
        End Try
        Return collection
    End Function

    ''' <summary>
    ''' Checks for an exact key in the color table first, then treats each table key as a regular
    ''' expression.
    ''' </summary>
    Public Function IsMyDeviceColorType(ByVal strSysobjectID As String) As Boolean

        Dim ret As Boolean
        Dim buf As String

        Dim devicelist As System.Collections.Hashtable
        Dim matchFlg As Boolean
        Dim returnFlg As Boolean
        Dim ItemInHash As System.Collections.DictionaryEntry
        Dim ItemListKey As String

        devicelist = Me.GetTargetDeviceColorEnable '対応機種取得

        ' An exact key's value is parsed with Boolean.TryParse, which ignores case ("True",
        ' "false"); text that does not parse gives False.
        If devicelist.ContainsKey(strSysobjectID) Then 'キーがあったか
            buf = CType(devicelist.Item(strSysobjectID), String)
            ret = False

            If Boolean.TryParse(buf, ret) Then '変換成功したか
                Return ret
            End If
            Return False

        Else
            matchFlg = False
            returnFlg = False
            For Each ItemInHash In devicelist 'リストで繰り返し
                ItemListKey = ItemInHash.Key
                ' The key is wrapped in ^ and $, so the whole ID must match, and a dot in a key
                ' acts as a regex wildcard. Hashtable order is not defined, so when several
                ' patterns match, the one enumerated first wins.
                If System.Text.RegularExpressions.Regex.IsMatch(strSysobjectID, "^" & ItemListKey & "$") Then '正規表現で比較
                    ' Here the stored string is converted with CType rather than TryParse, so text
                    ' that is not a Boolean raises an exception instead of giving False.
                    returnFlg = CType(ItemInHash.Value, Boolean)
                    matchFlg = True
                End If
                ' The loop stops at the first matching pattern.
                If matchFlg Then
                    Exit For
                End If
            Next

            ' When no pattern matches, returnFlg keeps its initial False.
            Return returnFlg
        End If

    End Function

    ''' <summary>
    ''' PluginのXMLで指定したカラー機が載っているデータの取得
    ''' </summary>
    ''' <returns>機種一覧</returns>
    ''' <remarks>
    ''' Plugin.xmlからColorMachineタグを取得する
    ''' </remarks>
    Public Function GetTargetDeviceColorEnable() As System.Collections.Hashtable
        ' The XML is read again on every call, and the table it returns replaces the empty one
        ' created above.
        Dim HashCollection As System.Collections.Hashtable = New System.Collections.Hashtable
        HashCollection = ReadPluginXml2(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "plugins\PSDA\runtime\plugins") & "\IT5Ph33Plugin.xml")
        Return HashCollection
    End Function

    ''' <summary>
    ''' PluginのXMLから機種データをListで返す
    ''' </summary>
    Private Shared Function ReadPluginXml2(ByVal _FileName As String) As System.Collections.Hashtable
        Dim xdoc As New System.Xml.XmlDocument
        Dim target As System.Collections.Hashtable
        Dim fdevice As System.Xml.XmlNode
        Dim i As Integer
        Dim ColorEnable As String '取得するタグの内容を入れる
        Dim SysID As String

        target = New System.Collections.Hashtable
        SysID = ""
        ColorEnable = ""
        i = 0

        Try
            xdoc.XmlResolver = Nothing
            xdoc.Load(_FileName)

            fdevice = xdoc.DocumentElement

            For Each topNode As System.Xml.XmlNode In fdevice.ChildNodes
                If topNode.Name = "SysObjectIds" Then
                    For Each f_devices As System.Xml.XmlNode In topNode.ChildNodes
                        If f_devices.Name = "SysObjectId" Then
                            For Each attrib As System.Xml.XmlAttribute In f_devices.Attributes 'ノード属性へのアクセス
                                If attrib.Name.Equals("Id") Then '属性の名前で
                                    SysID = attrib.InnerText '値を取り出し
                                End If
                            Next
                            ' When the document has no ColorMachine element anywhere, every ID is
                            ' marked "True"; otherwise the i-th ColorMachine in document order is
                            ' paired with the i-th SysObjectId.
                            If f_devices.SelectNodes("//ColorMachine").Count = 0 Then
                                ColorEnable = Boolean.TrueString
                            Else
                                ColorEnable = f_devices.SelectNodes("//ColorMachine").Item(i).InnerText '単一ノード 
                            End If

                            ' Hashtable.Add throws on a duplicate Id, and that exception lands in
                            ' the Catch below.
                            target.Add(SysID, ColorEnable) ' 値を取り出した配列を追加
                            i = i + 1
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' Any failure, including a duplicate Id or a missing i-th ColorMachine, makes the
            ' result Nothing rather than a partial table.
            target.Clear()
            target = Nothing
        End Try
        Return target
    End Function

#End Region
End Class
