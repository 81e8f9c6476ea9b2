' Implements the device plugin for one group of models on top of AbstractDevicePlugin. It opens
' the device-settings form, reports the supported models, saves and converts device data files,
' and stamps last-access times. The current device management info is held in
' m_TargetDeviceManagementInfo. The form load and ConfirmAdmin replace that field, and the save
' and bulk-copy calls read it, so later calls see whichever value was set last. Supported models
' come from GartaLia.xml through ReadPluginXml, with a built-in table as fallback. Both conversion
' methods start from the object returned by CLocalFileConctol.GetDeviceData and derive the other
' formats from it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.SdkLibV42

Public Class CGartaLia
    Inherits DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AbstractDevicePlugin

    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        '******************************************************
        'ログファイル作成(起動履歴作成のため。出力はおこなわない。)
        '******************************************************
        Library.CResource.CreateLogFile("")

        '******************************************************
        'PS-A版で使用するFormの生成とPlugin内部で使用するコントロール、操作の結果生成されたGUIデータ等の内部データを作成・復元
        '******************************************************
        Dim frm As System.Windows.Forms.Form

        Dim retLoad As New MainControl.CMfpLoadControl(Me.m_TargetDeviceManagementInfo, _
                                              DataFolderPath, _
                                              LogFolderPath, _
                                              HelpFolderPath, _
                                              Me, Nothing, False)
        ' FirstLoadDeviceSetting may return Nothing. That Nothing is passed straight back to the
        ' caller, and the management-info update and Validater.Init below are skipped.
        frm = retLoad.FirstLoadDeviceSetting()

        ' A non-Nothing form is assumed to be GUI.Main.FDeviceView. DirectCast throws
        ' InvalidCastException for any other form type, and it does so before the field is
        ' replaced.
        If Not (frm Is Nothing) Then
            'PS-A版用
            '【重要】
            '菱デフォルトの機器管理情報保持先を使用します。
            '従って、下記実装は必須です。（読込処理で、成功した機台の機器管理情報を保持する）
            'プラグインI/Fの種別
            ' 依存する場合：下記実装は必須
            '  依存しない場合：不要（本ソース中に最終的な機器管理情報保持の実装が無い時。残置で実装のこと）
            Me.m_TargetDeviceManagementInfo = DirectCast(frm, GUI.Main.FDeviceView).TargetDeviceManagementInfo


            ' Validater.Init runs only after the field has been replaced with the form's info.
            ' That way it is set up with the market area, local-file flag and host address chosen
            ' during loading, not with the ones held before.
            With Me.m_TargetDeviceManagementInfo

                Validater.Init(DataFolderPath, _
                               .MarketArea, .IsLocalFileManagement, .HostAddress)

            End With
        End If

        Return frm
    End Function

    Protected Overrides Function GetTargetKeyCollectionImpl() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' Delegates to GetTargetDeviceCollection, so GartaLia.xml is read again on every call
        ' rather than cached.
        Return Me.GetTargetDeviceCollection()
    End Function

    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, _
     ByVal loadCryptoKey As String, _
     ByVal saveFileName As String, _
     ByVal saveCryptoKey As String _
        ) As Boolean
        ' The whole save is delegated to CLocalFileConctol together with the plugin's current
        ' management info. The outcome therefore depends on what the form load or ConfirmAdmin
        ' last stored.
        Return MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, Me.HelpFolderPath)
    End Function

    ''' <summary>
    ''' Fills the combo box itself and returns Nothing; the caller reads the choice from the combo
    ''' box. Its value is the fixed key (Japan, NorthAmerica or Europe), and its shown text comes
    ''' from the resource named MarketArea. plus that key.
    ''' </summary>
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList

        Dim ComboBoxList As New ArrayList

        ComboBoxList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", Library.CResource.GetResource("MarketArea.Japan", "", "")))
        ComboBoxList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", Library.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        ComboBoxList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", Library.CResource.GetResource("MarketArea.Europe", "", "")))

        ' DataSource is set first. The ValueMember and DisplayMember strings must match property
        ' names on CComboBoxListItem, or Windows Forms data binding cannot resolve them.
        _targetCombobox.DataSource = ComboBoxList
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        Return Nothing
    End Function


    ''' <summary>
    ''' Checks the administrator password through CConfirmAdminControl; parentForm is not used. Only
    ''' when Execute returns True is the field reassigned, to the result of Copy on the control's
    ''' info. On False the field is left as it was.
    ''' </summary>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
        Dim retConfirm As New MainControl.CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, _
                                                            Me.LogFolderPath, Me)

        Dim result As Boolean = retConfirm.Execute(password)

        If result = True Then
            Me.m_TargetDeviceManagementInfo = retConfirm.DeviceManagementInfo.Copy()
        End If

        Return result
    End Function


    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, _
        ByVal parentForm As System.Windows.Forms.Form) As Boolean

    End Function

    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean

    End Function

    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean

    End Function

    ''' <summary>
    ''' Reads the file with the given key and converts it to the v2 object in one direct step.
    ''' ConvertToAllDataFormat instead reaches its v2 result through the V34, V40, V32, V31, V30
    ''' chain.
    ''' </summary>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dim data As DataObjectV42.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' The device object and its DeviceDataB02 are converted by separate calls. The second
        ' result is then assigned onto the converted device, and each conversion below repeats
        ' this pairing.
        Dim V2data As bt.psa.v2.DataObject.CDevice = DataConvertV42.UnityToUnity.V42toV20.CConvertDevice.DeviceToV20(data)
        V2data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV20.CConvertDevice.DataDataToV20(data.DeviceDataB02)

        Return V2data
    End Function

    ''' <summary>
    ''' Returns the same file in eleven formats. The read object and the V41, V401, V345, V34 and
    ''' V322 forms come straight from the original. V40, V32, V31 and V30 are chained, each built
    ''' from the one before, starting at V34. V20 and V23 are both built from V30.
    ''' </summary>
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice()

        Dim data As DataObjectV42.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        Dim V41Data As DataObjectV41.CDevice = DataConvertV42.UnityToUnity.V42toV41.CConvertDevice.DeviceToV41(data)
        V41Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV41.CConvertDevice.DataDataToV41(data.DeviceDataB02)
        Dim V401Data As DataObjectV401.CDevice = DataConvertV42.UnityToUnity.V42toV401.CConvertDevice.DeviceToV401(data)
        V401Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV401.CConvertDevice.DataDataToV401(data.DeviceDataB02)
        Dim V345Data As DataObjectV345.CDevice = DataConvertV42.UnityToUnity.V42toV345.CConvertDevice.DeviceToV345(data)
        V345Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV345.CConvertDevice.DataDataToV345(data.DeviceDataB02)
        Dim V34Data As DataObjectV34.CDevice = DataConvertV42.UnityToUnity.V42toV34.CConvertDevice.DeviceToV34(data)
        V34Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV34.CConvertDevice.DataDataToV34(data.DeviceDataB02)
        Dim V322Data As DataObjectV322.CDevice = DataConvertV42.UnityToUnity.V42toV322.CConvertDevice.DeviceToV322(data)
        V322Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V42toV322.CConvertDevice.DataDataToV322(data.DeviceDataB02)

        ' From here on, each step takes the previously converted object, not the original data.
        ' Anything an earlier step does not carry over is therefore missing from every later
        ' result.
        Dim V40Data As DataObjectV40.CDevice = DataConvertV42.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(V34Data)
        V40Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(V34Data.DeviceDataB02)
        ' V32Data is only an intermediate step toward V31 and is not placed in the returned array.
        Dim V32Data As bt.psa.v3.DataObjectV32.CDevice = DataConvertV42.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(V40Data)
        V32Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(V40Data.DeviceDataB02)
        Dim V31Data As bt.psa.v3.DataObjectV31.CDevice = DataConvertV42.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(V32Data)
        V31Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(V32Data.DeviceDataB02)
        Dim V30Data As bt.psa.v3.DataObjectV30.CDevice = DataConvertV42.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31Data)
        V30Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31Data.DeviceDataB02)


        Dim V20Data As bt.psa.v2.DataObject.CDevice = DataConvertV42.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(V30Data)
        V20Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(V30Data.DeviceDataB02)
        Dim V23Data As bt.psa.v2.DataObjectV23.CDevice = DataConvertV42.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30Data)
        V23Data.DeviceDataB02 = DataConvertV42.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30Data.DeviceDataB02)

        ' rtn(10) gives indices 0 through 10, eleven slots, all filled below. The order is the one
        ' listed, not version order: for example, slot 5 holds V322 and slot 6 holds V40.
        Dim rtn(10) As bt.psa.v2.DataObject.IDevice

        rtn(0) = data
        rtn(1) = V41Data
        rtn(2) = V401Data
        rtn(3) = V345Data
        rtn(4) = V34Data
        rtn(5) = V322Data
        rtn(6) = V40Data
        rtn(7) = V31Data
        rtn(8) = V30Data
        rtn(9) = V23Data
        rtn(10) = V20Data

        Return rtn
    End Function


    ''' <summary>
    ''' Stamps LastAccessDate on entries of the caller's LoadConfigList in place, so the caller sees
    ''' the new dates whether or not a notification follows. NotifyChangeDeviceManagement is raised
    ''' only if at least one entry was stamped.
    ''' </summary>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        '最終アクセス日時を更新する
        Dim updated As Boolean = False
        Dim objLoadConfigGeneral As CLoadConfig
        Dim objLoadConfigScan As CLoadConfig
        Dim objLoadConfigSecurity As CLoadConfig

        ' One timestamp is taken up front, so every entry stamped in this call gets exactly the
        ' same value.
        Dim nowDate As DateTime = Now

        If objDeviceManagementInfo.IsLocalFileManagement = False Then
            '本体連動の場合、装置情報データの読込成否に関わらず最終アクセス日時を更新する(読み込みチェックによらない)
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Create).LastAccessDate = nowDate
            updated = True
        End If

        ' Security, Scan and General share one rule: an entry is stamped only when DoLoad is True
        ' and either LoadOption is DeviceAndLocalFile or the info is locally managed. Example:
        ' device-linked info whose Scan entry has DoLoad True but another LoadOption gets only
        ' Create stamped, and Scan keeps its old date.
        objLoadConfigSecurity = objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Security)
        If objLoadConfigSecurity.DoLoad Then
            If objLoadConfigSecurity.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.DeviceAndLocalFile OrElse _
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Security).LastAccessDate = nowDate
                updated = True
            End If
        End If

        objLoadConfigScan = objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan)
        If objLoadConfigScan.DoLoad Then
            If objLoadConfigScan.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.DeviceAndLocalFile OrElse _
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan).LastAccessDate = nowDate
                updated = True
            End If
        End If

        ' Example: under local management with DoLoad False for all three entries, nothing is
        ' stamped. updated stays False and no notification is sent.
        objLoadConfigGeneral = objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.General)
        If objLoadConfigGeneral.DoLoad Then
            If objLoadConfigGeneral.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.DeviceAndLocalFile OrElse _
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.General).LastAccessDate = nowDate
                updated = True
            End If
        End If


        ' The notification is sent only when at least one entry was stamped.
        If updated = True Then
            Me.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If
    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask
        '何もしない
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask
        ' The task gets the log and data folders, the plugin's crypto key, and a Copy of the
        ' management info taken now. Reassigning the plugin's field later, as ConfirmAdmin does,
        ' does not change the object the task holds.
        Dim Task As New DRADEVIO.bt.psa.v4.SdkLibV42.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, Me.CryptoKey)
        Task.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy
        Return Task
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask
        '何もしない
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DRADEVIO.bt.psa.v2.DataObject.CDevice, ByVal LogFileName As String) As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask
        '何もしない
        Return Nothing
    End Function


    ''' <summary>
    ''' Reads the supported models from GartaLia.xml under the startup folder. The
    ''' built-in list below is used only when ReadPluginXml returns Nothing, which happens on
    ''' any read or parse failure. A readable file with no SysObjectId entries gives an empty
    ''' collection, and the built-in list is then not used.
    ''' </summary>
    Public Function GetTargetDeviceCollection() As bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Dim collection As New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection()

        collection = ReadPluginXml(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\GartaLia.xml")

        If collection Is Nothing Then

            collection = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection()

            Dim oneOfDevice As bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey

            ' Each model is listed twice, once with a pattern ending in .2.* and once with one
            ' ending in .3.*, all with firmware version 4.0.
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.51.2.*", "4.0", "DRADEVIO bizhub C652DS")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.51.3.*", "4.0", "DRADEVIO bizhub C652DS")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.52.2.*", "4.0", "DRADEVIO bizhub C552DS")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.52.3.*", "4.0", "DRADEVIO bizhub C552DS")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.51.2.*", "4.0", "Generic 50C-3")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.51.3.*", "4.0", "Generic 50C-3")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.52.2.*", "4.0", "Generic 45C-4")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.52.3.*", "4.0", "Generic 45C-4")
            collection.Add(oneOfDevice.Copy)


            ' Entries come in groups where a named model and a Generic-named one share the same
            ' trailing numbers. They differ only in the segment after 18334, which is 1.1 for the
            ' named model and 1.2 for the Generic one.
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.2.*", "4.0", "DRADEVIO bizhub C652")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.3.*", "4.0", "DRADEVIO bizhub C652")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.2.*", "4.0", "DRADEVIO bizhub C552")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.3.*", "4.0", "DRADEVIO bizhub C552")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.2.*", "4.0", "Generic 50C-2")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.3.*", "4.0", "Generic 50C-2")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.2.*", "4.0", "Generic 45C-3")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.3.*", "4.0", "Generic 45C-3")
            collection.Add(oneOfDevice.Copy)


            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.48.2.*", "4.0", "DRADEVIO bizhub C452")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.48.3.*", "4.0", "DRADEVIO bizhub C452")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.48.2.*", "4.0", "Generic 45C-5")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.48.3.*", "4.0", "Generic 45C-5")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.49.2.*", "4.0", "DRADEVIO bizhub C360")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.49.3.*", "4.0", "DRADEVIO bizhub C360")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.50.2.*", "4.0", "DRADEVIO bizhub C280")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.50.3.*", "4.0", "DRADEVIO bizhub C280")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.57.2.*", "4.0", "DRADEVIO bizhub C220")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.57.3.*", "4.0", "DRADEVIO bizhub C220")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.49.2.*", "4.0", "Generic 36C-1")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.49.3.*", "4.0", "Generic 36C-1")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.50.2.*", "4.0", "Generic 28C-1")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.50.3.*", "4.0", "Generic 28C-1")
            collection.Add(oneOfDevice.Copy)

            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.57.2.*", "4.0", "Generic 22C-1")
            collection.Add(oneOfDevice.Copy)
            oneOfDevice = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.57.3.*", "4.0", "Generic 22C-1")
            collection.Add(oneOfDevice.Copy)

        End If

        Return collection
    End Function

    ''' <summary>
    ''' Only EFunction.Standard is reported as supported, and sysOid is ignored. For example, Scan
    ''' returns False even for a model in the supported list.
    ''' </summary>
    Public Overrides Function CanOperateFunctionEx(ByVal _func As bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
        Select Case _func
            Case bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Standard
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Expects a root element whose SysObjectIds children hold SysObjectId elements with an Id
    ''' attribute, and turns each one into a CDeviceKey of (Id, firmware version, display name). Any
    ''' exception, such as a missing file or malformed XML, clears the list and returns Nothing,
    ''' which makes GetTargetDeviceCollection use its built-in table.
    ''' </summary>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Dim xml As New System.Xml.XmlDocument()
        ' With XmlResolver set to Nothing, Load does not fetch external DTDs or entities that the
        ' file refers to.
        xml.XmlResolver = Nothing

        ' currentPos counts SysObjectId elements across all SysObjectIds groups and is used to
        ' pick the FirmwareVersion and DeviceDisplayName at the same position.
        Dim currentPos As Integer
        Dim booter As String
        Dim firmware As String
        Dim name As String

        currentPos = 0
        firmware = ""
        name = ""
        booter = ""

        Dim key As bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey

        Dim col As New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        Try

            xml.Load(_FileName)

            Dim documentRoot As System.Xml.XmlNode = xml.DocumentElement

            For Each node As System.Xml.XmlNode In documentRoot.ChildNodes

                If node.Name = "SysObjectIds" Then

                    For Each n As System.Xml.XmlNode In node.ChildNodes
                        If n.Name = "SysObjectId" Then
                            For Each attrib As System.Xml.XmlAttribute In n.Attributes

                                If attrib.Name.Equals("Id") Then
                                    booter = attrib.InnerText
                                End If

                            Next

                            ' The //FirmwareVersion query searches the whole document, not just
                            ' this element, so values pair up by document order: the third
                            ' SysObjectId takes the third FirmwareVersion. If there are fewer such
                            ' elements than SysObjectId entries, Item returns Nothing and
                            ' InnerText throws. The whole read then ends in the Catch.
                            firmware = n.SelectNodes("//FirmwareVersion").Item(currentPos).InnerText
                            name = n.SelectNodes("//DeviceDisplayName").Item(currentPos).InnerText
                            key = New bt.psa.v2.Plugin.InterfaceDefine.CDeviceKey(booter, firmware, name)

                            col.Add(key.Copy)

                            currentPos = currentPos + 1

                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            col.Clear()
            col = Nothing
        End Try

        Return col
    End Function

End Class
