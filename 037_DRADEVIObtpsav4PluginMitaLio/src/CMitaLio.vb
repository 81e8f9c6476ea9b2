' Device plugin that opens the device settings form, saves and converts device files held locally,
' records last access times, and reports which device keys and functions it supports. Most of the
' work is handed to the load, local-file and admin-confirm controls. The plugin keeps the current
' management info in m_TargetDeviceManagementInfo and replaces it after a form load or a
' successful admin check. File conversion reads a V401 device with a crypto key and passes it
' through a chain of format converters, each step feeding the next, so that older formats come
' from one source.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Communication.CAccessMfp
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.SdkLibV401

Public Class CMitaLio
    Inherits AbstractDevicePlugin

    Protected Overrides Function GetDeviceInfoFormImpl() As Form

        Library.CResource.CreateLogFile("")


        Dim reVal As Form
        Dim control As New MainControl.CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)
        ' FirstLoadDeviceSetting returns the form to show, or Nothing when no form is produced. A
        ' non-Nothing result must be an FDeviceView, because it is cast directly below.
        reVal = control.FirstLoadDeviceSetting

        If Not reVal Is Nothing Then
            ' The form's management info replaces the plugin's, and only then is Validater set up
            ' from the updated market area, local-file flag and host address. When no form is
            ' returned, neither step happens.
            Me.m_TargetDeviceManagementInfo = DirectCast(reVal, GUI.Main.FDeviceView).TargetDeviceManagementInfo
            With Me.m_TargetDeviceManagementInfo
                Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If
        Return reVal
    End Function

    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        ' Returns the same key list as the public GetTargetDeviceCollection, so both entry points
        ' agree.
        Return Me.GetTargetDeviceCollection()
    End Function

    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' Loading and re-saving are delegated with both file names, both keys, the current
        ' management info and the help folder. The Boolean result comes straight from the control.
        Dim retVal As Boolean = MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)
        Return retVal
    End Function

    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        Dim objList As New System.Collections.ArrayList
        ' Each item pairs a fixed area code with its localized display text from resources.
        objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Japan", Library.CResource.GetResource("MarketArea.Japan", "", "")))
        objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NorthAmerica", Library.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        objList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Europe", Library.CResource.GetResource("MarketArea.Europe", "", "")))
        ' The combobox is bound to this list and reads the code through ValueMember and the text
        ' through DisplayMember. The caller gets Nothing back, so the list reaches it only through
        ' the combobox.
        _targetCombobox.DataSource = objList
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        Return Nothing
    End Function

    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
        Dim obj As New MainControl.CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        ' parentForm is not used; the check runs on a control built from the current management
        ' info.
        Dim retVal As Boolean = obj.Execute(password)
        If retVal Then
            ' Only a successful check copies the control's updated info back. On failure the
            ' plugin's info stays as it was.
            Me.m_TargetDeviceManagementInfo = obj.DeviceManagementInfo.Copy
        End If
        Return retVal
    End Function

    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean

    End Function

    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean

    End Function

    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean

    End Function

    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DataObject.CDevice

        Dim dv20 As DataObject.CDevice

        '形式変換元、変換先オブジェクト生成
        Dim loadDevice As DataObjectV401.CDevice
        ' The V401 device is read from the file with the given key and converted to V20 in two
        ' calls: one for the device, then one for its DeviceDataB02, whose result is assigned to
        ' the V20 device's field.
        loadDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        dv20 = DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DeviceToV20(loadDevice)

        '構造変換処理関数
        dv20.DeviceDataB02 = DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DataDataToV20(loadDevice.DeviceDataB02)

        Return dv20
    End Function
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As DataObject.IDevice()
        'ファイルからローカルキャッシュ読込機構
        Dim dv20 As DataObject.CDevice
        Dim dv23 As DataObjectV23.CDevice
        Dim dv30 As DataObjectV30.CDevice
        Dim dv31 As DataObjectV31.CDevice
        Dim dv32 As DataObjectV32.CDevice
        Dim dv322 As DataObjectV322.CDevice
        Dim dv34 As DataObjectV34.CDevice
        Dim dv40 As DataObjectV40.CDevice

        '形式変換元オブジェクト生成

        Dim fr4 As DataObjectV401.CDevice

        ' One V401 read feeds every format. V34 and V322 come straight from it, V40 is built from
        ' V34, then V32, V31 and V30 each come from the one before, and both V20 and V23 come from
        ' V30.
        fr4 = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        '変換先オブジェクト生成
        dv34 = DataConvertV401.UnityToUnity.V401toV34.CConvertDevice.DeviceToV34(fr4)

        '変換先データ生成
        dv34.DeviceDataB02 = DataConvertV401.UnityToUnity.V401toV34.CConvertDevice.DataDataToV34(fr4.DeviceDataB02)
        dv322 = DataConvertV401.UnityToUnity.V401toV322.CConvertDevice.DeviceToV322(fr4)

        '変換先データ生成
        dv322.DeviceDataB02 = DataConvertV401.UnityToUnity.V401toV322.CConvertDevice.DataDataToV322(fr4.DeviceDataB02)
        ' V40 is produced from the V34 result, not from the V401 source, so dv34 and its
        ' DeviceDataB02 must be complete before this line. The same holds for each later step, so
        ' these blocks cannot be reordered.
        dv40 = DataConvertV401.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(dv34)

        '変換先データ生成
        dv40.DeviceDataB02 = DataConvertV401.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(dv34.DeviceDataB02)
        dv32 = DataConvertV401.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(dv40)

        '変換先データ生成
        dv32.DeviceDataB02 = DataConvertV401.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(dv40.DeviceDataB02)
        dv31 = DataConvertV401.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(dv32)

        '変換先データ生成
        dv31.DeviceDataB02 = DataConvertV401.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(dv32.DeviceDataB02)
        dv30 = DataConvertV401.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(dv31)

        '変換先データ生成
        dv30.DeviceDataB02 = DataConvertV401.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(dv31.DeviceDataB02)
        ' V20 and V23 both branch from the same V30 object, which is finished by the line above.
        dv20 = DataConvertV401.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(dv30)

        '変換先データ生成
        dv20.DeviceDataB02 = DataConvertV401.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(dv30.DeviceDataB02)
        dv23 = DataConvertV401.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(dv30)

        '変換先データ生成
        dv23.DeviceDataB02 = DataConvertV401.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dv30.DeviceDataB02)

        Dim retArray As DataObject.IDevice() = New DataObject.IDevice(7) {}

        ' Callers read the formats by position: 0 is the V401 source, 1 is V34, 2 is V322, 3
        ' is V40, 4 is V31, 5 is V30, 6 is V23, 7 is V20 and 8 is V32.
        retArray(0) = fr4
        retArray(1) = dv34
        retArray(2) = dv322
        retArray(3) = dv40
        retArray(4) = dv31
        retArray(5) = dv30
        retArray(6) = dv23
        retArray(7) = dv20
        retArray(8) = dv32
        Return retArray
    End Function

    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo)
        '呼ばれたら、ファイルアクセスが発生しているとみなし、最終アクセス日時を更新する

        '通常の読込/書込処理を通っていないアクセスであれば、ここにアクセス時刻の反映処理を記述する。
        Dim bNeedUpdate As Boolean = False
        ' A single timestamp is taken, so every entry updated in this call gets the same time.
        Dim dtStamp As Date = Now


        '■ロードする（キャッシュファイル）
        If Not objDeviceManagementInfo.IsLocalFileManagement Then
            ' The device entry is stamped only when the data is not managed through a local file.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Device).LastAccessDate = dtStamp
            bNeedUpdate = True
        End If


        '■定型処理にてロードする
        Dim objLoadStandard As DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Scan)
        ' Scan, WorkFlow and Fax follow one rule: an entry is stamped when it is set to load and
        ' either uses the Standard option or local-file management is on. For example, local-file
        ' management with Scan loading under a non-Standard option stamps Scan but not Device.
        If objLoadStandard.DoLoad Then
            If objLoadStandard.LoadOption = ELoadOption.Standard _
                OrElse objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Scan).LastAccessDate = dtStamp
                bNeedUpdate = True
            End If
        End If
        'ワークフロー送信
        Dim objLoadWorkflow As DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.WorkFlow)
        If objLoadWorkflow.DoLoad Then
            If objLoadWorkflow.LoadOption = ELoadOption.Standard _
                OrElse objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.WorkFlow).LastAccessDate = dtStamp
                bNeedUpdate = True
            End If
        End If

        '■機能別読込(FAX)
        Dim objLoadInitialize As DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Fax)
        If objLoadInitialize.DoLoad Then
            If objLoadInitialize.LoadOption = ELoadOption.Standard _
                OrElse objDeviceManagementInfo.IsLocalFileManagement Then

                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Fax).LastAccessDate = dtStamp
                bNeedUpdate = True
            End If
        End If

        ' The stamps were written directly into the passed object. A copy is sent on only when at
        ' least one entry was stamped, so a call that stamps nothing raises no notification.
        If bNeedUpdate Then
            Me.NotifyChangeDeviceManagement(CType(objDeviceManagementInfo.Copy, DeviceManagement.CDeviceManagementInfo))
        End If
    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Dim _tsk As New SdkLibV401.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, DataFolderPath, Me.CryptoKey)
        ' The task gets the result of Copy() rather than the plugin's own management info object.
        _tsk.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()
        Return _tsk
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function
    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim returnValue As New CDeviceKeyCollection
        ' There are eight keys, all with the version string 4.0. Each model name appears twice,
        ' with object IDs that differ only in the second-to-last segment (2 or 3).
        Dim aryDevice As New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.2.1", "4.0", "SYVOZA JALNEVO bizhub C652")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.44.3.1", "4.0", "SYVOZA JALNEVO bizhub C652")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.2.1", "4.0", "SYVOZA JALNEVO bizhub C552")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.45.3.1", "4.0", "SYVOZA JALNEVO bizhub C552")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.2.1", "4.0", "Generic 50C-2")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.44.3.1", "4.0", "Generic 50C-2")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.2.1", "4.0", "Generic 45C-3")
        returnValue.Add(aryDevice.Copy)
        aryDevice = New CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.45.3.1", "4.0", "Generic 45C-3")
        returnValue.Add(aryDevice.Copy)
        Return returnValue
    End Function

    ''' <summary>
    ''' 指定機器・機能・指定の侭での動作が可能か否かを返します。
    ''' </summary>
    ''' <param name="_func">チェック対象のプラグインの機能を指定します。</param>
    ''' <param name="sysOid">sysObjectIdを文字列形式で指定します。</param>
    ''' <returns>可能な場合に True を返します。</returns>
    Public Overrides Function CanOperateFunctionEx(ByVal _func As EFunction, ByVal sysOid As String) As Boolean
        ' sysOid does not affect the result. Only PacketNariCommand is reported as supported, and
        ' every other function returns False.
        Select Case _func
            Case EFunction.PacketNariCommand
                Return True
        End Select
        Return False
    End Function


End Class
