' Serves as the plugin entry point for one device family. It opens the device-settings form and
' keeps the management info that the form returns, and it checks admin access with a helper
' control, keeping that helper's info only when the check succeeds. It reads a local device file
' in one data format and converts it into every older format. Two readers parse the same plugin
' XML beside the application: one lists the supported device keys and one maps each device ID to a
' colour flag. Several methods read and replace m_TargetDeviceManagementInfo, so the order of
' calls decides which copy later calls use.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.BT.PSA.V2.Plugin.InterfaceDefine
Imports DRADEVIO.BT.PSA.V2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.BT.PSA.V2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.BT.PSA.V2.Library.Combo
Imports DRADEVIO.BT.PSA.V2.DataObject
Imports DRADEVIO.BT.PSA.V4.DataObjectV613

''' <summary>v4用プラグインのエントリーポイント</summary>
Public Class CIT5Ph42Plugin
    Inherits V2.Plugin.InterfaceDefine.AbstractDevicePlugin

    ''' <summary>
    ''' Builds the settings form from the current management info and the data, log and help
    ''' folders, then takes the form's edited info back into the plugin.
    ''' </summary>
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form
        ' The log file is created before the load control is built, so the control can log from
        ' its first step.
        Library.CResource.CreateLogFile("")
        Dim objControl As New MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, Me, Nothing, False)
        ' A Nothing result means no form was produced; the method then returns Nothing and leaves
        ' the stored info and the validator as they were.
        Dim objForm As System.Windows.Forms.Form = objControl.FirstLoadDeviceSetting()
        If (Not objForm Is Nothing) Then
            ' The form is cast to FDeviceView, so any other form type raises InvalidCastException
            ' here. The info read from the form replaces the plugin's own, and later calls such as
            ' SaveLocalFile and ConfirmAdmin work from it.
            m_TargetDeviceManagementInfo = CType(objForm, GUI.Main.FDeviceView).TargetDeviceManagementInfo
            With m_TargetDeviceManagementInfo
                ' The validator is set up from the info just taken from the form, so it reflects
                ' the market area, local-file mode and host chosen there, not the values held
                ' before.
                Define.Validater.Init(DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With
        End If
        Return objForm
    End Function

    ''' <summary>
    ''' Defers to GetTargetDeviceCollection, so the key list comes from the plugin XML and is
    ''' Nothing whenever that file cannot be parsed.
    ''' </summary>
    Protected Overrides Function GetTargetKeyCollectionImpl() As CDeviceKeyCollection
        Return Me.GetTargetDeviceCollection()
    End Function

    ''' <summary>
    ''' Hands the load file, save file and both keys to the local-file helper along with the current
    ''' management info, so the info taken from the settings form is what goes into the save.
    ''' </summary>
    Public Overrides Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String) As Boolean
        Return MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo, HelpFolderPath)
    End Function
    ''' <summary>
    ''' Fills the combo box in place with three market areas. Each item pairs a fixed value name
    ''' with a localised display text, and the value and display member names bind to those two
    ''' parts.
    ''' </summary>
    Public Overrides Function SetMarketAreaDataSource(_targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        Dim itemArray As New ArrayList()
        itemArray.Add(New CComboBoxListItem("Japan", Library.CResource.GetResource("MarketArea.Japan", "", "")))
        itemArray.Add(New CComboBoxListItem("NorthAmerica", Library.CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        itemArray.Add(New CComboBoxListItem("Europe", Library.CResource.GetResource("MarketArea.Europe", "", "")))
        _targetCombobox.DataSource = itemArray
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"
        ' The caller gets no list back; the combo box's DataSource is the only place the items end
        ' up.
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs the admin check through a helper control built on the current management info and log
    ''' folder; the password alone decides the result.
    ''' </summary>
    Public Overrides Function ConfirmAdmin(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
        Dim objControl As New MainControl.CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, Me)
        Dim success As Boolean = objControl.Execute(password)
        ' The stored info is replaced by a copy of the helper's info only on success, so a failed
        ' check leaves the plugin's state untouched.
        If success Then
            m_TargetDeviceManagementInfo = objControl.DeviceManagementInfo.Copy
        End If
        Return success
    End Function

    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal parentForm As System.Windows.Forms.Form) As Boolean
    End Function

    Public Overrides Function GetDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByRef outDateTime As Date, ByRef outTimeZone As String) As Boolean
    End Function

    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, ByVal parentForm As System.Windows.Forms.Form, ByVal _SetToLocalPc As Boolean, ByVal _DateTime As Date, ByVal _TimeZone As String) As Boolean
    End Function

    ''' <summary>
    ''' Converts a local device file straight to the V2 object in one step, unlike
    ''' ConvertToAllDataFormat, which reaches V2 through a chain of steps.
    ''' </summary>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As BT.PSA.V2.DataObject.CDevice

        ' The file is read and decrypted with cryptoKey into the V613 object that every conversion
        ' below starts from.
        Dim objSourceDevice As DataObjectV613.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' The device shell and its DeviceDataB02 part are converted by separate calls, and the
        ' second result is assigned into the first. The data step also takes AppOptionInfo.
        Dim convertDevice As BT.PSA.V2.DataObject.CDevice = DataConvertV613.UnityToUnity.V613toV20.CConvertDevice.DeviceToV20(objSourceDevice)
        convertDevice.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV20.CConvertDevice.DataDataToV20(objSourceDevice.DeviceDataB02, AppOptionInfo)
        Return convertDevice

    End Function
    ''' <summary>
    ''' Returns one device object per supported format, newest first: the V613 source, then each
    ''' older format, and a final Nothing entry.
    ''' </summary>
    Public Overrides Function ConvertToAllDataFormat(fileName As String, cryptoKey As String) As V2.DataObject.IDevice()
        ' The file is read only once, and every conversion below works from this same source
        ' object.
        Dim objSourceDevicev613 As DataObjectV613.CDevice = MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        ' Each pair of calls first converts the device shell and then converts DeviceDataB02 into
        ' it. From V612 down to V50 the data step also passes the source's IsMonoMachine flag.
        Dim objDestDevicev612 As DataObjectV612.CDevice = DataConvertV613.UnityToUnity.V613toV612.CConvertDevice.DevicetoV612(objSourceDevicev613)
        objDestDevicev612.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV612.CConvertDevice.DataDatatoV612(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev611 As DataObjectV611.CDevice = DataConvertV613.UnityToUnity.V613toV611.CConvertDevice.DevicetoV611(objSourceDevicev613)
        objDestDevicev611.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV611.CConvertDevice.DataDatatoV611(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev67 As DataObjectV67.CDevice = DataConvertV613.UnityToUnity.V613toV67.CConvertDevice.DevicetoV67(objSourceDevicev613)
        objDestDevicev67.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV67.CConvertDevice.DataDatatoV67(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev66s As DataObjectV66s.CDevice = DataConvertV613.UnityToUnity.V613toV66s.CConvertDevice.DevicetoV66s(objSourceDevicev613)
        objDestDevicev66s.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV66s.CConvertDevice.DataDatatoV66s(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev66 As DataObjectV66.CDevice = DataConvertV613.UnityToUnity.V613toV66.CConvertDevice.DevicetoV66(objSourceDevicev613)
        objDestDevicev66.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV66.CConvertDevice.DataDatatoV66(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev65 As DataObjectV65.CDevice = DataConvertV613.UnityToUnity.V613toV65.CConvertDevice.DevicetoV65(objSourceDevicev613)
        objDestDevicev65.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV65.CConvertDevice.DataDatatoV65(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev64 As DataObjectV64.CDevice = DataConvertV613.UnityToUnity.V613toV64.CConvertDevice.DevicetoV64(objSourceDevicev613)
        objDestDevicev64.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV64.CConvertDevice.DataDatatoV64(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)

        Dim objDestDevicev63 As DataObjectV63.CDevice = DataConvertV613.UnityToUnity.V613toV63.CConvertDevice.DevicetoV63(objSourceDevicev613)
        objDestDevicev63.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV63.CConvertDevice.DataDatatoV63(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev62 As DataObjectV62.CDevice = DataConvertV613.UnityToUnity.V613toV62.CConvertDevice.DevicetoV62(objSourceDevicev613)
        objDestDevicev62.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV62.CConvertDevice.DataDatatoV62(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev61 As DataObjectV61.CDevice = DataConvertV613.UnityToUnity.V613toV61.CConvertDevice.DeviceToV61(objSourceDevicev613)
        objDestDevicev61.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV61.CConvertDevice.DataDataToV61(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev60 As DataObjectV60.CDevice = DataConvertV613.UnityToUnity.V613toV60.CConvertDevice.DeviceToV60(objSourceDevicev613)
        objDestDevicev60.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV60.CConvertDevice.DataDataToV60(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev55 As DataObjectV55.CDevice = DataConvertV613.UnityToUnity.V613toV55.CConvertDevice.DeviceToV55(objSourceDevicev613)
        objDestDevicev55.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV55.CConvertDevice.DataDataToV55(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev54 As DataObjectV54.CDevice = DataConvertV613.UnityToUnity.V613toV54.CConvertDevice.DeviceToV54(objSourceDevicev613)
        objDestDevicev54.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV54.CConvertDevice.DataDataToV54(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev53 As DataObjectV53.CDevice = DataConvertV613.UnityToUnity.V613toV53.CConvertDevice.DeviceToV53(objSourceDevicev613)
        objDestDevicev53.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV53.CConvertDevice.DataDataToV53(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev521 As DataObjectV521.CDevice = DataConvertV613.UnityToUnity.V613toV521.CConvertDevice.DeviceToV521(objSourceDevicev613)
        objDestDevicev521.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV521.CConvertDevice.DataDataToV521(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev52 As DataObjectV52.CDevice = DataConvertV613.UnityToUnity.V613toV52.CConvertDevice.DeviceToV52(objSourceDevicev613)
        objDestDevicev52.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV52.CConvertDevice.DataDataToV52(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev51 As DataObjectV51.CDevice = DataConvertV613.UnityToUnity.V613toV51.CConvertDevice.DeviceToV51(objSourceDevicev613)
        objDestDevicev51.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV51.CConvertDevice.DataDataToV51(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        Dim objDestDevicev50 As DataObjectV50.CDevice = DataConvertV613.UnityToUnity.V613toV50.CConvertDevice.DeviceToV50(objSourceDevicev613)
        objDestDevicev50.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV50.CConvertDevice.DataDataToV50(objSourceDevicev613.DeviceDataB02, AppOptionInfo, objSourceDevicev613.IsMonoMachine)
        ' For the 515s, 512s and 511s formats, and for the later direct conversions, the data step
        ' takes only the source data and AppOptionInfo, with no mono flag.
        Dim objDestDevicev515s As V4.DataObjectV515s.CDevice = V4.DataConvertV613.UnityToUnity.V613toV515s.CConvertDevice.DevicetoV515s(objSourceDevicev613)
        objDestDevicev515s.DeviceDataB02 = V4.DataConvertV613.UnityToUnity.V613toV515s.CConvertDevice.DataDatatoV515s(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev512s As V4.DataObjectV512s.CDevice = V4.DataConvertV613.UnityToUnity.V613toV512s.CConvertDevice.Devicetov512s(objSourceDevicev613)
        objDestDevicev512s.DeviceDataB02 = V4.DataConvertV613.UnityToUnity.V613toV512s.CConvertDevice.DataDatatov512s(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev511s As V4.DataObjectV511s.CDevice = V4.DataConvertV613.UnityToUnity.V613toV511s.CConvertDevice.Devicetov511s(objSourceDevicev613)
        objDestDevicev511s.DeviceDataB02 = V4.DataConvertV613.UnityToUnity.V613toV511s.CConvertDevice.DataDatatov511s(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        ' Several targets are typed As Object, so setting their DeviceDataB02 is resolved by late
        ' binding when the code runs.
        Dim objDestDevicev422 As Object = DataConvertV613.UnityToUnity.V613toV422.CConvertDevice.DeviceToV422(objSourceDevicev613)
        objDestDevicev422.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV422.CConvertDevice.DataDataToV422(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev421 As Object = DataConvertV613.UnityToUnity.V613toV421.CConvertDevice.DeviceToV421(objSourceDevicev613)
        objDestDevicev421.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV421.CConvertDevice.DataDataToV421(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev42 As Object = DataConvertV613.UnityToUnity.V613toV42.CConvertDevice.DeviceToV42(objSourceDevicev613)
        objDestDevicev42.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV42.CConvertDevice.DataDataToV42(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev41 As Object = DataConvertV613.UnityToUnity.V613toV41.CConvertDevice.DeviceToV41(objSourceDevicev613)
        objDestDevicev41.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV41.CConvertDevice.DataDataToV41(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev401 As Object = DataConvertV613.UnityToUnity.V613toV401.CConvertDevice.DeviceToV401(objSourceDevicev613)
        objDestDevicev401.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV401.CConvertDevice.DataDataToV401(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev345 As Object = DataConvertV613.UnityToUnity.V613toV345.CConvertDevice.DeviceToV345(objSourceDevicev613)
        objDestDevicev345.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV345.CConvertDevice.DataDataToV345(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        ' The V34 result has its own type because the conversion chain below starts from it.
        Dim objDestDevicev34 As DataObjectV34.CDevice = DataConvertV613.UnityToUnity.V613toV34.CConvertDevice.DeviceToV34(objSourceDevicev613)
        objDestDevicev34.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV34.CConvertDevice.DataDataToV34(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        Dim objDestDevicev322 As Object = DataConvertV613.UnityToUnity.V613toV322.CConvertDevice.DeviceToV322(objSourceDevicev613)
        objDestDevicev322.DeviceDataB02 = DataConvertV613.UnityToUnity.V613toV322.CConvertDevice.DataDataToV322(objSourceDevicev613.DeviceDataB02, AppOptionInfo)
        ' From V40 downward each format is built from the one before it (V34 to V40 to V32 to V31
        ' to V30) and not from the V613 source. The V34 result must therefore exist before this
        ' step. The data steps in the chain take no AppOptionInfo.
        Dim objDestDevicev40 As DataObjectV40.CDevice = DataConvertV613.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(objDestDevicev34)
        objDestDevicev40.DeviceDataB02 = DataConvertV613.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(objDestDevicev34.DeviceDataB02)
        Dim objDestDevicev32 As V3.DataObjectV32.CDevice = DataConvertV613.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(objDestDevicev40)
        objDestDevicev32.DeviceDataB02 = DataConvertV613.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(objDestDevicev40.DeviceDataB02)
        Dim objDestDevicev31 As V3.DataObjectV31.CDevice = DataConvertV613.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(objDestDevicev32)
        objDestDevicev31.DeviceDataB02 = DataConvertV613.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(objDestDevicev32.DeviceDataB02)
        Dim objDestDevicev30 As V3.DataObjectV30.CDevice = DataConvertV613.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(objDestDevicev31)
        objDestDevicev30.DeviceDataB02 = DataConvertV613.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(objDestDevicev31.DeviceDataB02)
        ' V23 and the final V20 object are both derived from the V30 result.
        Dim objDestDevicev23 As V2.DataObjectV23.CDevice = DataConvertV613.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(objDestDevicev30)
        objDestDevicev23.DeviceDataB02 = DataConvertV613.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(objDestDevicev30.DeviceDataB02)
        ' This V20 object comes through the chain, while ConvertToV2DataFormat makes its V20
        ' object directly from V613 with AppOptionInfo.
        Dim convertDevice As BT.PSA.V2.DataObject.CDevice = DataConvertV613.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(objDestDevicev30)
        convertDevice.DeviceDataB02 = DataConvertV613.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(objDestDevicev30.DeviceDataB02)
        ' The array order is the order of the format list; the V613 source comes first and Nothing
        ' comes last.
        Return {objSourceDevicev613,
                objDestDevicev612,
                objDestDevicev611,
                objDestDevicev67,
                objDestDevicev66s,
                objDestDevicev66,
                objDestDevicev65,
                objDestDevicev64,
                objDestDevicev63,
                objDestDevicev62,
                objDestDevicev61,
                objDestDevicev60,
                objDestDevicev55,
                objDestDevicev54,
                objDestDevicev53,
                objDestDevicev521,
                objDestDevicev52,
                objDestDevicev51,
                objDestDevicev50,
                objDestDevicev515s,
                objDestDevicev512s,
                objDestDevicev511s,
                objDestDevicev422,
                objDestDevicev421,
                objDestDevicev42,
                objDestDevicev41,
                objDestDevicev401,
                objDestDevicev345,
                objDestDevicev34,
                objDestDevicev322,
                objDestDevicev40,
                objDestDevicev32,
                objDestDevicev31,
                objDestDevicev30,
                objDestDevicev23,
                convertDevice,
                Nothing}

    End Function

    ''' <summary>
    ''' Stamps one shared time on each load setting that was actually loaded, then tells the base
    ''' class about the change if anything was stamped.
    ''' </summary>
    Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo)
        Dim _Notify As Boolean = False
        ' The time is taken once, so every setting stamped in this call receives the same value.
        Dim _date As DateTime = Now
        ' The device-info setting needs only DoLoad to be stamped.
        If objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.DeviceInfo).DoLoad Then
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.DeviceInfo).LastAccessDate = _date
            _Notify = True
        End If
        'I4 Printer Load can configur
        Dim _PrinterLoadConfig As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Print)
        ' Print, Send and Scan are stamped only when loaded and either loaded in full or under
        ' local-file management. For example, Print with DoLoad set, LoadOption not All and
        ' network management keeps its old date.
        If _PrinterLoadConfig.DoLoad = True Then
            If _PrinterLoadConfig.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Print).LastAccessDate = _date
                _Notify = True
            End If
        End If
        Dim _PrinterLoadConfig2 As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Send)
        If _PrinterLoadConfig2.DoLoad = True Then
            If _PrinterLoadConfig2.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Send).LastAccessDate = _date
                _Notify = True
            End If
        End If
        Dim _PrinterLoadConfig3 As CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Scan)
        If _PrinterLoadConfig3.DoLoad = True Then
            If _PrinterLoadConfig3.LoadOption = ELoadOption.All OrElse objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Scan).LastAccessDate = _date
                _Notify = True
            End If
        End If
        ' The base class is told of the change only when at least one setting was stamped, and it
        ' receives a copy of the info, not the ByRef object itself.
        If _Notify Then
            MyBase.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy)
        End If
    End Sub

    Public Overrides Function GetConfirmAdminWithoutGuiTask() As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives the source-load task the plugin's log, data and crypto settings, plus a copy of the
    ''' base class's management info taken when the task is created.
    ''' </summary>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As IExecutableTask
        Return New SdkLibV613.ExecutableTask.CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, MyBase.CryptoKey) With {.DeviceManagementInfo = MyBase.TargetDeviceManagementInfo.Copy}
    End Function

    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    Public Overrides Function GetBulkCopyWriteTask(ByVal _device As BT.PSA.V2.DataObject.CDevice, ByVal LogFileName As String) As IExecutableTask
        Return Nothing
    End Function

    ''' <summary>IT5 Ph 4.2の対象機器ファイル</summary>
    Public Function GetTargetDeviceCollection() As CDeviceKeyCollection
        ' The path is the application's startup folder plus the runtime plugins subfolder and the
        ' plugin's XML file name. The same file is read again on every call.
        Dim resultList As New CDeviceKeyCollection
        Return CIT5Ph42Plugin.ReadPluginXml(Path.Combine(System.Windows.Forms.Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\IT5Ph42Plugin.xml")
    End Function

    Public Overrides Function CanOperateFunctionEx(_func As EFunction, sysOid As String) As Boolean
        ' The sysOid argument is not consulted. Only service mode and the LasState function report
        ' True, and every other function reports False.
        Select Case _func
            Case EFunction.ServiceMode, EFunction.LasState
                'サービスモード/トナーログをサポート
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Reads each SysObjectId entry under SysObjectIds into a device key made of its Id, firmware
    ''' version and display name. Any failure makes the whole result Nothing, not a partial list.
    ''' </summary>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As CDeviceKeyCollection
        Dim doc As New XmlDocument
        Dim resultList As New CDeviceKeyCollection()
        Dim resultTemp As CDeviceKey
        Dim strID As String = ""
        Dim strVersion As String = ""
        Dim strName As String = ""
        Dim nFWIndex As Integer = 0

        Try
            ' A missing or malformed file raises an exception here and leads to the Nothing
            ' result.
            doc.Load(_FileName)
            Dim xmlRoot As XmlNode = doc.DocumentElement
            For Each xmlFirstChildNode As XmlNode In xmlRoot.ChildNodes
                ' Only direct children of the root named SysObjectIds are searched, and only their
                ' SysObjectId children are read.
                If xmlFirstChildNode.Name = "SysObjectIds" Then
                    For Each xmlSecondChildNode As XmlNode In xmlFirstChildNode.ChildNodes
                        If xmlSecondChildNode.Name = "SysObjectId" Then
                            'attributeを調べる
                            For Each xmlAttribute As XmlAttribute In xmlSecondChildNode.Attributes
                                ' If an entry has no Id attribute, strID keeps the value from the
                                ' previous entry.
                                If xmlAttribute.Name.Equals("Id") Then
                                    strID = xmlAttribute.InnerText
                                End If
                            Next
                            ' The query starting with "//" searches the whole document, not the
                            ' current entry, and nFWIndex selects by position. The n-th
                            ' SysObjectId is therefore paired with the n-th FirmwareVersion and
                            ' DeviceDisplayName in document order. If there are fewer of those
                            ' elements, Item returns Nothing and the InnerText access throws.
                            strVersion = xmlSecondChildNode.SelectNodes("//FirmwareVersion").Item(nFWIndex).InnerText
                            strName = xmlSecondChildNode.SelectNodes("//DeviceDisplayName").Item(nFWIndex).InnerText
                            ' The list receives a copy of the key built from the three strings
                            ' gathered so far.
                            resultTemp = New CDeviceKey(strID, strVersion, strName)
                            resultList.Add(resultTemp.Copy)
                            nFWIndex = nFWIndex + 1
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' Any exception while parsing clears the entries gathered so far and returns Nothing,
            ' so callers must check for Nothing.
            resultList.Clear()
            resultList = Nothing
        End Try
        Return resultList
    End Function

#Region "機器カラー判定"
    ''' <summary>機器がカラー機かどうかを返す</summary>
    Public Function IsMyDeviceColorType(ByVal strSysobjectID As String) As Boolean
        ' The ID-to-colour table is rebuilt from the XML on each call, and a table that failed to
        ' load counts as not colour.
        Dim hash As Hashtable = GetTargetDeviceColorEnable()
        If hash Is Nothing Then
            Return False
        End If
        ' An exact key match is tried first; only when it fails are the keys tried as patterns.
        If Not hash.ContainsKey(strSysobjectID) Then
            Dim IsMatchRegex As Boolean = False
            Dim IsColorMachine As Boolean = False
            ' Hashtable order is not defined, so if several patterns match the same ID, which one
            ' wins is not fixed.
            For Each kvp As DictionaryEntry In hash
                ' 正規表現でマッチングチェック
                Dim sysObjectId As String = CType(kvp.Key, String)
                ' Each key is used as a regular expression anchored at both ends, so a key such as
                ' "A.*" matches "A1" and "AB", but not "XA1".
                If System.Text.RegularExpressions.Regex.IsMatch(strSysobjectID, "^" & sysObjectId & "$") Then
                    IsColorMachine = CType(kvp.Value, Boolean)
                    IsMatchRegex = True
                End If
                'マッチングしたらループを抜ける
                If IsMatchRegex Then Exit For
            Next
            ' With no matching pattern the result is False. With a match, CType converts the
            ' stored text such as "True" to Boolean, and text that is not a Boolean raises an
            ' exception here.
            Return IsColorMachine
        Else
            ' For an exact match the stored text is parsed with TryParse, so unparsable text
            ' yields False and never throws.
            Dim strCheck As String = CStr(hash.Item(strSysobjectID))
            Dim b As Boolean = False
            If Boolean.TryParse(strCheck, b) Then
                Return b
            End If
            Return False
        End If
    End Function

    ''' <summary>対象機器のIsColorMachineリストを取得します</summary>
    Public Function GetTargetDeviceColorEnable() As Hashtable
        Dim resultList As New Hashtable
        ' Reads the same XML file as GetTargetDeviceCollection and returns a table from device ID
        ' to colour text, or Nothing when parsing fails.
        Return CIT5Ph42Plugin.ReadPluginXml2(Path.Combine(System.Windows.Forms.Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\IT5Ph42Plugin.xml")
    End Function

    ''' <summary>
    ''' Walks the same entries as ReadPluginXml, but keeps the Id and its ColorMachine text as a
    ''' string, not a Boolean.
    ''' </summary>
    Private Shared Function ReadPluginXml2(ByVal _FileName As String) As Hashtable
        Dim doc As New XmlDocument
        Dim resultList As New Hashtable
        Dim strID As String = ""
        Dim strVersion As String = ""
        Dim nFWIndex As Integer = 0

        Try
            doc.Load(_FileName)
            Dim xmlRoot As XmlNode = doc.DocumentElement
            For Each xmlFirstChildNode As XmlNode In xmlRoot.ChildNodes
                If xmlFirstChildNode.Name = "SysObjectIds" Then
                    For Each xmlSecondChildNode As XmlNode In xmlFirstChildNode.ChildNodes
                        If xmlSecondChildNode.Name = "SysObjectId" Then
                            'attributeを調べる
                            For Each xmlAttribute As XmlAttribute In xmlSecondChildNode.Attributes
                                If xmlAttribute.Name.Equals("Id") Then
                                    strID = xmlAttribute.InnerText
                                End If
                            Next
                            ' When the document has no ColorMachine element at all, every entry is
                            ' recorded as "True".
                            If xmlSecondChildNode.SelectNodes("//ColorMachine").Count = 0 Then
                                strVersion = Boolean.TrueString
                            Else
                                ' As with the firmware versions, the n-th ColorMachine element in
                                ' the whole document goes with the n-th SysObjectId. If some exist
                                ' but fewer than the entries, Item returns Nothing and the
                                ' exception path returns Nothing.
                                strVersion = xmlSecondChildNode.SelectNodes("//ColorMachine").Item(nFWIndex).InnerText
                            End If
                            ' A repeated Id, including one carried over from an entry without an
                            ' Id attribute, makes Hashtable.Add throw, and the whole table becomes
                            ' Nothing.
                            resultList.Add(strID, strVersion)
                            nFWIndex = nFWIndex + 1
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' On any failure the partly filled table is discarded, and IsMyDeviceColorType then
            ' treats every device as not colour.
            resultList.Clear()
            resultList = Nothing
        End Try
        Return resultList
    End Function
#End Region

End Class
