' Builds this device plugin's settings form, lists the supported device keys and color flags from
' a plugin XML file, and converts a saved local device file into a fixed set of 26 data-format
' versions. The plugin's device management info is held in the inherited
' m_TargetDeviceManagementInfo. Loading the form and a successful ConfirmAdmin replace it, while
' SaveLocalFile and the bulk-copy load task read it. The device-key list and the color table are
' both parsed fresh from PelmeDor.xml on every call, and either reader returns Nothing when any
' step of reading fails. Format conversion reads the file through CLocalFileConctol and then
' applies one converter per target version.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Main

Public Class CPelmeDor
    Inherits AbstractDevicePlugin


    ''' <summary>
    ''' Starts a log file, lets CMfpLoadControl load the device settings and produce the main form,
    ''' and adopts the management info from that form. The result is the form, or Nothing when the
    ''' load produced none.
    ''' </summary>
    Protected Overrides Function GetDeviceInfoFormImpl() As Form
        CResource.CreateLogFile("")
        Dim MainForm As Form
        ' The loader receives the current management info and the plugin's data, log and help
        ' folders, and also gets the plugin itself as an argument.
        Dim MyCMfpLoadControl As New CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)
        '機種情報の読み込み（GUI）を実施する
        MainForm = MyCMfpLoadControl.FirstLoadDeviceSetting()
        If Not MainForm Is Nothing Then
            ' The form must be an FDeviceView or this cast throws. The info edited on the form
            ' replaces the stored one, so all later calls on the plugin work with it.
            m_TargetDeviceManagementInfo = CType(MainForm, FDeviceView).TargetDeviceManagementInfo
            ' Validater is initialized only when a form came back. It uses the market area,
            ' local-file flag and host address of the newly adopted info, so this must run after
            ' the assignment above.
            With m_TargetDeviceManagementInfo
                'XMLファイルロード
                Define.Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If
        Return MainForm
    End Function
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        ' Delegates to the XML reader, so the result is Nothing when PelmeDor.xml cannot be read.
        Return GetTargetDeviceCollection()
    End Function
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        ' The save works against the management info currently held by the plugin, which is set by
        ' the form load or by ConfirmAdmin.
        Dim ret As Boolean = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)
        Return ret
    End Function
    Public Overrides Function SetMarketAreaDataSource(ByVal _targetCombobox As Windows.Forms.ComboBox) As System.Collections.ArrayList
        '表示項目の設定
        Dim lst As New ArrayList
        ' Each item pairs a fixed market-area key, which becomes the selected value, with display
        ' text looked up through CResource.
        lst.Add(New CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")))
        lst.Add(New CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        lst.Add(New CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")))
        '設定
        _targetCombobox.DataSource = lst
        ' Binding by name: the combo box reads properties called ValueMember and DisplayMember
        ' from each list item.
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        ' The list reaches the caller only through the combo box's DataSource; the function itself
        ' returns Nothing.
        Return Nothing
    End Function
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As Form) As Boolean
        Dim MyCConfirmAdminControl As New CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        ' The check runs against the plugin's current management info and log folder.
        Dim Ret As Boolean = MyCConfirmAdminControl.Execute(password)
        If Ret Then
            ' The verified info is stored as a copy, so later changes to the control object do not
            ' reach the plugin. A failed check leaves the stored info as it was.
            Me.m_TargetDeviceManagementInfo = MyCConfirmAdminControl.DeviceManagementInfo.Copy
        End If
        Return Ret
    End Function
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As Form) As Boolean

    End Function
    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean

    End Function
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean

    End Function
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As CDevice
        Dim aDeviceData As CDevice
        ' The local file is always read as the V62 object model and converted down from there.
        Dim targetDevice As v4.DataObjectV62.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        aDeviceData = DataConvertV62.UnityToUnity.V62toV20.CConvertDevice.DeviceToV20(targetDevice)
        ' The payload in DeviceDataB02 is converted in a separate call and assigned onto the
        ' converted device. This converter takes AppOptionInfo but no mono-machine flag.
        aDeviceData.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV20.CConvertDevice.DataDataToV20(targetDevice.DeviceDataB02, AppOptionInfo)
        Return aDeviceData
    End Function
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As IDevice()
        ' Declared with upper bound 25, so the array has 26 slots, indexes 0 through 25, and every
        ' one is filled below.
        Dim result(25) As IDevice
        Dim targetDevice As v4.DataObjectV62.CDevice = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        ' device62 is the same reference as targetDevice, so slot 0 receives the loaded object
        ' itself, not a converted copy.
        Dim device62 As v4.DataObjectV62.CDevice = targetDevice
        Dim device61 As v4.DataObjectV61.CDevice
        device61 = DataConvertV62.UnityToUnity.V62toV61.CConvertDevice.DeviceToV61(device62)
        ' From V61 down through V50, the data converters also take the source device's
        ' IsMonoMachine flag.
        device61.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV61.CConvertDevice.DataDataToV61(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        Dim device60 As v4.DataObjectV60.CDevice
        device60 = DataConvertV62.UnityToUnity.V62toV60.CConvertDevice.DeviceToV60(device62)
        device60.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV60.CConvertDevice.DataDataToV60(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        Dim device55 As v4.DataObjectV55.CDevice
        device55 = DataConvertV62.UnityToUnity.V62toV55.CConvertDevice.DeviceToV55(device62)
        device55.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV55.CConvertDevice.DataDataToV55(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        Dim device54 As v4.DataObjectV54.CDevice
        device54 = DataConvertV62.UnityToUnity.V62toV54.CConvertDevice.DeviceToV54(device62)
        device54.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV54.CConvertDevice.DataDataToV54(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        Dim device53 As v4.DataObjectV53.CDevice
        device53 = DataConvertV62.UnityToUnity.V62toV53.CConvertDevice.DeviceToV53(device62)
        device53.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV53.CConvertDevice.DataDataToV53(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        '<<2012/04/23 Add Start for  SeasonV4.0
        ' DevicetoV52
        Dim device521 As v4.DataObjectV521.CDevice
        ' V521 and V52 each get their own direct converter from V62, like the other versions in
        ' this group.
        device521 = DataConvertV62.UnityToUnity.V62toV521.CConvertDevice.DeviceToV521(device62)
        device521.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV521.CConvertDevice.DataDataToV521(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        Dim device52 As v4.DataObjectV52.CDevice
        device52 = DataConvertV62.UnityToUnity.V62toV52.CConvertDevice.DeviceToV52(device62)
        device52.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV52.CConvertDevice.DataDataToV52(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)
        '>>2012/04/23 Add End for  SeasonV4.0

        'DeviceToV51
        Dim device51 As v4.DataObjectV51.CDevice
        device51 = DataConvertV62.UnityToUnity.V62toV51.CConvertDevice.DeviceToV51(device62)
        device51.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV51.CConvertDevice.DataDataToV51(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)

        'DeviceToV50
        Dim device50 As v4.DataObjectV50.CDevice
        device50 = DataConvertV62.UnityToUnity.V62toV50.CConvertDevice.DeviceToV50(device62)
        device50.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV50.CConvertDevice.DataDataToV50(device62.DeviceDataB02, AppOptionInfo, device62.IsMonoMachine)

        Dim device512s As v4.DataObjectV512s.CDevice
        ' The s-suffixed versions and the V4x, V34x and V322 conversions pass only AppOptionInfo
        ' to the data converter.
        device512s = DataConvertV62.UnityToUnity.V62tov512s.CConvertDevice.Devicetov512s(device62)
        device512s.DeviceDataB02 = DataConvertV62.UnityToUnity.V62tov512s.CConvertDevice.DataDatatov512s(device62.DeviceDataB02, AppOptionInfo)

        Dim device511s As v4.DataObjectV511s.CDevice
        device511s = DataConvertV62.UnityToUnity.V62tov511s.CConvertDevice.Devicetov511s(device62)
        device511s.DeviceDataB02 = DataConvertV62.UnityToUnity.V62tov511s.CConvertDevice.DataDatatov511s(device62.DeviceDataB02, AppOptionInfo)


        Dim device422 As v4.DataObjectV422.CDevice
        device422 = DataConvertV62.UnityToUnity.V62toV422.CConvertDevice.DeviceToV422(device62)
        device422.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV422.CConvertDevice.DataDataToV422(device62.DeviceDataB02, AppOptionInfo)

        Dim device421 As v4.DataObjectV421.CDevice
        device421 = DataConvertV62.UnityToUnity.V62toV421.CConvertDevice.DeviceToV421(device62)
        device421.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV421.CConvertDevice.DataDataToV421(device62.DeviceDataB02, AppOptionInfo)

        Dim device42 As v4.DataObjectV42.CDevice
        device42 = DataConvertV62.UnityToUnity.V62toV42.CConvertDevice.DeviceToV42(device62)
        device42.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV42.CConvertDevice.DataDataToV42(device62.DeviceDataB02, AppOptionInfo)

        Dim device41 As v4.DataObjectV41.CDevice
        device41 = DataConvertV62.UnityToUnity.V62toV41.CConvertDevice.DeviceToV41(device62)
        device41.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV41.CConvertDevice.DataDataToV41(device62.DeviceDataB02, AppOptionInfo)

        Dim device401 As v4.DataObjectV401.CDevice
        device401 = DataConvertV62.UnityToUnity.V62toV401.CConvertDevice.DeviceToV401(device62)
        device401.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV401.CConvertDevice.DataDataToV401(device62.DeviceDataB02, AppOptionInfo)

        Dim device345 As v4.DataObjectV345.CDevice
        device345 = DataConvertV62.UnityToUnity.V62toV345.CConvertDevice.DeviceToV345(device62)
        device345.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV345.CConvertDevice.DataDataToV345(device62.DeviceDataB02, AppOptionInfo)

        Dim device34 As v4.DataObjectV34.CDevice
        device34 = DataConvertV62.UnityToUnity.V62toV34.CConvertDevice.DeviceToV34(device62)
        device34.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV34.CConvertDevice.DataDataToV34(device62.DeviceDataB02, AppOptionInfo)

        'Mod 2012/1/26 TT-FormRegist Start
        Dim device322 As v4.DataObjectV322.CDevice
        device322 = DataConvertV62.UnityToUnity.V62toV322.CConvertDevice.DeviceToV322(device62)
        device322.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV322.CConvertDevice.DataDataToV322(device62.DeviceDataB02, AppOptionInfo)


        Dim aDevice40 As v4.DataObjectV40.CDevice
        ' V40 is not built from V62 but from the V34 result above. From here on, each conversion
        ' consumes the previous step's output: V34 to V40, V32, V31 and then V30. These blocks
        ' must therefore stay in this order.
        aDevice40 = DataConvertV62.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(device34)
        aDevice40.DeviceDataB02 = DataConvertV62.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(device34.DeviceDataB02)

        Dim aDevice32 As v3.DataObjectV32.CDevice
        aDevice32 = DataConvertV62.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(aDevice40)
        aDevice32.DeviceDataB02 = DataConvertV62.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(aDevice40.DeviceDataB02)

        Dim aDevice31 As v3.DataObjectV31.CDevice
        aDevice31 = DataConvertV62.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(aDevice32)
        aDevice31.DeviceDataB02 = DataConvertV62.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(aDevice32.DeviceDataB02)

        Dim aDevice30 As v3.DataObjectV30.CDevice
        aDevice30 = DataConvertV62.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(aDevice31)
        aDevice30.DeviceDataB02 = DataConvertV62.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(aDevice31.DeviceDataB02)

        Dim aDevice23 As v2.DataObjectV23.CDevice
        aDevice23 = DataConvertV62.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(aDevice30)
        aDevice23.DeviceDataB02 = DataConvertV62.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(aDevice30.DeviceDataB02)

        Dim aDevice20 As v2.DataObject.CDevice
        ' V20 is derived from the V30 result, not from V23, so V23 and V20 are siblings that both
        ' come from V30.
        aDevice20 = DataConvertV62.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(aDevice30)
        aDevice20.DeviceDataB02 = DataConvertV62.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(aDevice30.DeviceDataB02)

        ' Slots run from the loaded V62 object at 0 down to V20 at 25, in the order the
        ' conversions above are made. For example, index 18 is V34 and index 20 is the V40 derived
        ' from it.
        result(0) = targetDevice
        result(1) = device61
        result(2) = device60
        result(3) = device55
        result(4) = device54
        result(5) = device53
        result(6) = device521
        result(7) = device52
        result(8) = device51
        result(9) = device50
        result(10) = device512s
        result(11) = device511s
        result(12) = device422
        result(13) = device421
        result(14) = device42
        result(15) = device41
        result(16) = device401
        result(17) = device345
        result(18) = device34
        result(19) = device322
        result(20) = aDevice40
        result(21) = aDevice32
        result(22) = aDevice31
        result(23) = aDevice30
        result(24) = aDevice23
        result(25) = aDevice20
        Return result
    End Function
    'Mod 2011/12/09 Start
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As CDeviceManagementInfo)
        ' Stamps the current time as LastAccessDate on up to four load-config entries of the
        ' caller's object, changing it in place. It then raises NotifyChangeDeviceManagement once,
        ' if any entry was stamped.
        Dim tmpCLFCONFIRINIT As CLoadConfig
        Dim tmpCLFINITADMIN As CLoadConfig
        Dim tmpCLFCOLINFO As CLoadConfig
        Dim bFlg As Boolean = False
        ' A single timestamp is taken once and shared by every entry stamped below. The local name
        ' Now hides DateAndTime.Now inside this method.
        Dim Now As Date = Microsoft.VisualBasic.DateAndTime.Now
        ' The device-properties entry is stamped only when the data is managed on the device
        ' rather than in a local file. Its DoLoad and LoadOption are not consulted.
        If objDeviceManagementInfo.IsLocalFileManagement = False Then
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.DevicePropaties).LastAccessDate = Now
            bFlg = True
        End If
        tmpCLFCOLINFO = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.DeviceApplication)
        If tmpCLFCOLINFO.DoLoad Then
            ' The other three entries need DoLoad, and either the DeviceInfo load option or
            ' local-file management. Example: local-file mode with only Administrator set to load
            ' leaves device properties and the other two entries untouched and stamps
            ' Administrator.
            If tmpCLFCOLINFO.LoadOption = CEnumDefine.ELoadOption.DeviceInfo OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.DeviceApplication).LastAccessDate = Now
                bFlg = True
            End If
        End If

        tmpCLFINITADMIN = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Administrator)
        If tmpCLFINITADMIN.DoLoad Then
            If tmpCLFINITADMIN.LoadOption = CEnumDefine.ELoadOption.DeviceInfo OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Administrator).LastAccessDate = Now
                bFlg = True
            End If
        End If

        tmpCLFCONFIRINIT = objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.JobManagement)
        If tmpCLFCONFIRINIT.DoLoad Then
            If tmpCLFCONFIRINIT.LoadOption = CEnumDefine.ELoadOption.DeviceInfo OrElse objDeviceManagementInfo.IsLocalFileManagement Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.JobManagement).LastAccessDate = Now
                bFlg = True
            End If
        End If
        ' The flag is set only when some entry was stamped, so the notification is skipped when
        ' nothing changed.
        If bFlg Then
            ' The listener receives a copy, so it does not share the caller's object after this
            ' call.
            NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If

    End Sub
    'Mod 2011/12/09 End

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
    End Function

    Public Overrides Function GetBulkCopySourceDeviceLoadTask(LogFileName As String) As IExecutableTask

        ' The task is given the log and data folders, the log file name and the plugin's
        ' CryptoKey.
        Dim Result As New SdkLibV62.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey)
        ' The task gets a copy of the current management info, so changes it makes do not alter
        ' the plugin's state.
        Result.DeviceManagementInfo = TargetDeviceManagementInfo.Copy()
        Return Result
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As CDevice, ByVal LogFileName As String) As IExecutableTask
    End Function

    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        Dim Result As New CDeviceKeyCollection()

        'プラグインXMLファイルを取得する
        Dim directoryName = System.IO.Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins")
        ' The empty collection created above is replaced by the reader's result, which is Nothing
        ' when the file is missing or malformed.
        Result = ReadPluginXml(System.IO.Path.Combine(directoryName, "PelmeDor.xml"))


        Return Result

    End Function


    ''' <summary>
    ''' 指定された機能が操作可能かどうかを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CanOperateFunctionEx(ByVal _func As CEnumDefine.EFunction, ByVal sysOid As String) As Boolean
        ' Only DeviceSoundSet and SDSLBackup are reported as operable; every other function
        ' returns False, whatever sysOid is.
        Select Case _func
            Case CEnumDefine.EFunction.DeviceSoundSet
                Return True

                'modify 2016-11-23 SDSL Backup for MailKM-5735---start---
            Case CEnumDefine.EFunction.SDSLBackup
                Return True
                'modify 2016-11-23 SDSL Backup for MailKM-5735---end---

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' ローカルファイルからデータを読み込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As CDeviceKeyCollection

        ' Expects a root element containing SysObjectIds, which in turn holds SysObjectId elements
        ' with an Id attribute. It builds one device key per SysObjectId from that Id and the
        ' matching firmware version and display name.
        Dim _doc As New System.Xml.XmlDocument
        Dim _currentCount As Integer
        Dim _firmwareVersione As String
        Dim _displayName As String
        Dim pDeviceKey As CDeviceKey
        Dim pKeyCollection As CDeviceKeyCollection
        Dim _sysObjectID As String
        pKeyCollection = New CDeviceKeyCollection()
        _sysObjectID = ""
        _firmwareVersione = ""
        _displayName = ""
        _currentCount = 0

        Try
            'ロードする
            _doc.XmlResolver = Nothing
            ' With XmlResolver set to Nothing, external resources named by the document are not
            ' resolved during Load.
            _doc.Load(_FileName)

            Dim root As Xml.XmlNode
            root = _doc.DocumentElement

            '要素を取得する
            For Each xn As Xml.XmlNode In root.ChildNodes

                Select Case xn.Name
                    Case "SysObjectIds"
                        For Each xn2 As Xml.XmlNode In xn.ChildNodes
                            Select Case xn2.Name
                                Case "SysObjectId"
                                    For Each attr As Xml.XmlAttribute In xn2.Attributes
                                        If attr.Name.Equals("Id") Then
                                            ' Only an attribute named exactly Id supplies the
                                            ' identifier; the name comparison is case-sensitive.
                                            _sysObjectID = attr.InnerText
                                        End If
                                    Next

                                    ' The path "//" searches the whole document, so elements are
                                    ' paired by position. For example, when _currentCount is 2,
                                    ' the third SysObjectId takes the third FirmwareVersion and
                                    ' the third DeviceDisplayName in the file. If there are fewer
                                    ' of those, Item returns Nothing and reading InnerText throws,
                                    ' which ends in the Catch below.
                                    _firmwareVersione = xn2.SelectNodes("//FirmwareVersion").Item(_currentCount).InnerText
                                    _displayName = xn2.SelectNodes("//DeviceDisplayName").Item(_currentCount).InnerText
                                    pDeviceKey = New CDeviceKey(_sysObjectID, _firmwareVersione, _displayName)
                                    ' A copy of the key is stored in the collection.
                                    pKeyCollection.Add(pDeviceKey.Copy())
                                    ' The counter advances only for SysObjectId elements, so other
                                    ' child elements do not shift the position-based pairing.
                                    _currentCount += 1
                            End Select
                        Next

                End Select

            Next

        Catch ex As Exception
            ' On any failure the keys collected so far are discarded, and Nothing is returned
            ' instead of a partial list.
            pKeyCollection.Clear()
            pKeyCollection = Nothing
        End Try
        Return pKeyCollection
    End Function

    Public Function IsMyDeviceColorType(ByVal strSysobjectID As String) As Boolean
        '
        ' strSysobjectIDがColorMachineであるかどうか
        '
        Dim mytable = Me.GetTargetDeviceColorEnable()
        ' The table is reread from the XML on every call. An exact key match is tried first, and
        ' patterns are consulted only when the id is not itself a key. If the XML could not be
        ' read, the table is Nothing and the result is False.
        If mytable Is Nothing Then
            Return False
        End If
        If mytable.ContainsKey(strSysobjectID) = False Then
            Dim condString As String = ""
            Dim matchValue As Boolean = False
            Dim matchFlag As Boolean = False
            For Each mydic As DictionaryEntry In mytable
                condString = mydic.Key

                ' Each key is tried as a whole-string regular expression, because it is anchored
                ' with ^ and $. For example, a key "A.*" matches the id "AB" but not "XAB".
                If System.Text.RegularExpressions.Regex.IsMatch(strSysobjectID, "^" + condString + "$") = True Then
                    '見つかった
                    matchValue = mydic.Value
                    matchFlag = True
                End If

                ' The first match in the Hashtable's enumeration order decides the result, and
                ' that order does not follow the order of the file.
                If matchFlag Then
                    Exit For
                End If
            Next
            ' When no key matches as a pattern, the result is False.
            Return matchValue
        Else
            Dim strValue As String = mytable(strSysobjectID)
            Dim bValue As Boolean = False
            ' An exact key returns its parsed value. TryParse accepts True or False in any letter
            ' case, and any other text gives False.
            If Boolean.TryParse(strValue, bValue) Then
                Return bValue
            End If
            Return False
        End If
    End Function

    Public Function GetTargetDeviceColorEnable() As Hashtable
        'ColorEnable情報を返す
        Dim myHT As New Hashtable

        'プラグインXMLファイルを取得する
        Dim directoryName = System.IO.Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins")
        ' Reads the same PelmeDor.xml under the application's plugin folder. The table is Nothing
        ' when reading fails.
        myHT = ReadPluginXml2(System.IO.Path.Combine(directoryName, "PelmeDor.xml"))

        Return myHT
    End Function

    ''' <summary>
    ''' ColorEnable読み込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Private Shared Function ReadPluginXml2(ByVal _FileName As String) As Hashtable

        ' Maps each SysObjectId's Id attribute to its ColorMachine text, using the same element
        ' layout and position-based pairing as ReadPluginXml.
        Dim _doc As New System.Xml.XmlDocument
        Dim _currentCount As Integer
        Dim _colorMachine As String
        Dim myHT As New Hashtable
        Dim _sysObjectID As String
        _sysObjectID = ""
        _colorMachine = ""
        _currentCount = 0
        Try
            'ロードする
            _doc.XmlResolver = Nothing
            _doc.Load(_FileName)

            Dim root As Xml.XmlNode
            root = _doc.DocumentElement()

            '要素を取得する
            For Each xn As Xml.XmlNode In root.ChildNodes

                Select Case xn.Name
                    Case "SysObjectIds"
                        For Each xn2 As Xml.XmlNode In xn.ChildNodes
                            Select Case xn2.Name
                                Case "SysObjectId"
                                    For Each attr As Xml.XmlAttribute In xn2.Attributes
                                        If attr.Name.Equals("Id") Then
                                            _sysObjectID = attr.InnerText
                                        End If
                                    Next

                                    ' When the document has no ColorMachine element at all, every
                                    ' id maps to "True". Otherwise the id at position n takes the
                                    ' n-th ColorMachine in the whole document.
                                    If xn2.SelectNodes("//ColorMachine").Count = 0 Then
                                        _colorMachine = Boolean.TrueString
                                    Else
                                        _colorMachine = xn2.SelectNodes("//ColorMachine").Item(_currentCount).InnerText
                                    End If
                                    ' Hashtable.Add throws on a repeated Id, and that also ends in
                                    ' the Catch, so a duplicate Id makes the whole table Nothing.
                                    myHT.Add(_sysObjectID, _colorMachine)

                                    _currentCount += 1
                            End Select
                        Next

                End Select

            Next

        Catch ex As Exception
            ' Any failure, including a missing ColorMachine at the current position, discards the
            ' partial table and returns Nothing.
            myHT.Clear()
            myHT = Nothing
        End Try
        Return myHT
    End Function


End Class
