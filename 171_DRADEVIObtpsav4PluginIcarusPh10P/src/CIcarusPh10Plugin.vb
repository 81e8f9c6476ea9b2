' Fills in a device-plugin base class by opening the device view form, listing targetable devices,
' converting saved device files into older data-object generations, stamping last-access dates and
' supplying bulk-copy tasks. The list of devices and the color flags both come from one plugin XML
' file under the application startup folder. Two parallel parsers read that file afresh on every
' call. The conversion methods load the newest (V65) device through CLocalFileConctol and derive
' every other generation from it, some directly and some through a chain. The inherited
' m_TargetDeviceManagementInfo is the shared state: the form step and admin confirmation replace
' it, and local saving reads it.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.DataObject


''' <summary>
''' No fields are declared here. m_TargetDeviceManagementInfo, the folder paths, CryptoKey and
''' AppOptionInfo come from AbstractDevicePlugin, and the methods below read or replace them.
''' </summary>
Public Class CIcarusPh10Plugin
    Inherits v2.Plugin.InterfaceDefine.AbstractDevicePlugin
    ''' <summary>
    ''' DeviceInfoFormの表示を要求します。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function GetDeviceInfoFormImpl() As System.Windows.Forms.Form

        '[ログファイル初期化]
        CResource.CreateLogFile("")

        ' The control is built with the current target info, the data, log and help folders, this
        ' plugin, Nothing and False as its last flag.
        Dim mainControl As CMfpLoadControl = New CMfpLoadControl(Me.m_TargetDeviceManagementInfo, Me.DataFolderPath, Me.LogFolderPath, Me.HelpFolderPath, Me, Nothing, False)

        ' FirstLoadDeviceSetting returns the form to show or Nothing. On Nothing, the target info
        ' and the validator are left as they were, and Nothing is passed back to the caller.
        Dim objForm As System.Windows.Forms.Form = mainControl.FirstLoadDeviceSetting()

        If (Not objForm Is Nothing) Then
            ' DirectCast requires the returned form to be an FDeviceView, so any other form type
            ' throws InvalidCastException here. The info held by the form replaces the plugin's
            ' target info.
            Me.m_TargetDeviceManagementInfo = DirectCast(objForm, FDeviceView).TargetDeviceManagementInfo
            With Me.m_TargetDeviceManagementInfo
                ' Validater is initialized only after the form's info is taken, so it receives the
                ' new market area, local-file flag and host address rather than the previous ones.
                v4.Plugin.IcarusPh10Plugin.Define.Validater.Init(Me.DataFolderPath, .MarketArea, .IsLocalFileManagement, .HostAddress)
            End With

        End If
        Return objForm

    End Function
    ''' <summary>
    ''' Targetに設定してよいDeviceのリストを返します。
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function GetTargetKeyCollectionImpl() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        ' Delegates to the XML reader. If the plugin XML cannot be read, this returns Nothing
        ' rather than an empty collection.
        Return GetTargetDeviceCollection()
    End Function


    ''' <summary>
    ''' ローカル操作(デバイスに接続しない)機能から呼ばれます。
    ''' </summary>
    ''' <param name="loadFilename"></param>
    ''' <param name="loadCryptoKey"></param>
    ''' <param name="saveFileName"></param>
    ''' <param name="saveCryptoKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function SaveLocalFile(loadFilename As String, loadCryptoKey As String, saveFileName As String, saveCryptoKey As String) As Boolean
        ' The current target info and help folder go along with both file names and keys, and the
        ' Boolean result is passed back unchanged.
        Dim ret As Boolean = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, Me.m_TargetDeviceManagementInfo, Me.HelpFolderPath)

        Return ret
    End Function

    ''' <summary>
    ''' コンボボックス（市場）にデータソースを設定します。
    ''' </summary>
    ''' <param name="_targetCombobox">市場コンボボックス:ComboBox型</param>
    ''' <returns>Nothing</returns>
    ''' <remarks></remarks>
    Public Overrides Function SetMarketAreaDataSource(_targetCombobox As System.Windows.Forms.ComboBox) As System.Collections.ArrayList
        'ComboBox構築用ArrayList
        Dim ListItems As System.Collections.ArrayList = New System.Collections.ArrayList
        ' Each item pairs a fixed value string with display text looked up by resource key, so the
        ' value stays the same whatever language the resources supply.
        ListItems.Add(New v2.Library.Combo.CComboBoxListItem( _
                        "Japan", _
                                CResource.GetResource("MarketArea.Japan", "", "")))
        ListItems.Add(New v2.Library.Combo.CComboBoxListItem( _
                        "NorthAmerica", _
                                CResource.GetResource("MarketArea.NorthAmerica", "", "")))
        ListItems.Add(New v2.Library.Combo.CComboBoxListItem( _
                        "Europe", _
                                CResource.GetResource("MarketArea.Europe", "", "")))
        ' The member names set after the DataSource must match property names on
        ' CComboBoxListItem, otherwise binding falls back to the items' string form.
        _targetCombobox.DataSource = ListItems
        _targetCombobox.ValueMember = "ValueMember"
        _targetCombobox.DisplayMember = "DisplayMember"

        ' The list is not returned. Callers get Nothing and reach the items through the combo
        ' box's DataSource.
        Return Nothing
    End Function


    ''' <summary>
    ''' Adminパスワード確認をする場合に使用します。
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentForm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConfirmAdmin(ByVal password As String, _
                                           ByVal parentForm As System.Windows.Forms.Form) As Boolean

        '処理開始
        Dim mainControl As New CConfirmAdminControl(Me.m_TargetDeviceManagementInfo, Me.LogFolderPath, Me)
        ' Execute checks the password against the control's copy of the target info.
        Dim ret As Boolean = mainControl.Execute(password)
        If (ret = True) Then
            ' Only a successful check replaces the plugin's target info, taking Copy() of what the
            ' control now holds. A failed check leaves the old info in place.
            Me.m_TargetDeviceManagementInfo = mainControl.DeviceManagementInfo.Copy()
        End If

        Return ret
    End Function


    ''' <summary>
    ''' パスワードを変更する場合に使用します。
    ''' </summary>
    ''' <param name="oldPassword"></param>
    ''' <param name="newPassword"></param>
    ''' <param name="parentForm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ChangeAdminPassword(ByVal oldPassword As String, _
                                                  ByVal newPassword As String, _
                                                  ByVal parentForm As System.Windows.Forms.Form) As Boolean
        ' Nothing converts to False in a Boolean function, so this returns False without changing
        ' anything.
        Return Nothing
    End Function

    ''' <summary>
    ''' デバイス日時取得で呼ばれます。
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentForm"></param>
    ''' <param name="outDateTime"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetDeviceDateTime(ByVal password As String, _
                               ByVal parentForm As System.Windows.Forms.Form, _
                               ByRef outDateTime As System.DateTime, _
                               ByRef outTimeZone As String) As Boolean
        ' Returns False, and the ByRef outDateTime and outTimeZone keep whatever the caller passed
        ' in.
        Return Nothing
    End Function

    ''' <summary>
    ''' デバイス日時設定を行う場合に呼ばれます。
    ''' </summary>
    ''' <param name="password"></param>
    ''' <param name="parentForm"></param>
    ''' <param name="_SetToLocalPc"></param>
    ''' <param name="_DateTime"></param>
    ''' <param name="_TimeZone"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ChangeDeviceDateTime(ByVal password As String, _
                                  ByVal parentForm As System.Windows.Forms.Form, _
                                  ByVal _SetToLocalPc As Boolean, _
                                  ByVal _DateTime As DateTime, _
                                  ByVal _TimeZone As String) As Boolean
        ' Returns False whatever arguments are passed.
        Return Nothing
    End Function

    ''' <summary>
    ''' V2データ構造への変換処理を行います。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToV2DataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.CDevice

        '---------------------------------
        'V65  →  V2.0
        Dim Objv65Device As v4.DataObjectV65.CDevice
        ' The device object and its DeviceDataB02 part are converted by two separate calls. The
        ' second call also takes AppOptionInfo and is assigned onto the converted device.
        Dim Objv2Device As v2.DataObject.CDevice

        'ファイル読込
        Objv65Device = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)
        'V2.0への変換
        Objv2Device = v4.DataConvertV65.UnityToUnity.V65toV20.CConvertDevice.DeviceToV20(Objv65Device)
        ' This overwrites whatever DeviceToV20 put in DeviceDataB02 with the separately converted
        ' data.
        Objv2Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV20.CConvertDevice.DataDataToV20(Objv65Device.DeviceDataB02, Me.AppOptionInfo)


        Return Objv2Device

    End Function

    ''' <summary>
    ''' V.1～最新データ構造への変換処理を行います。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertToAllDataFormat(ByVal fileName As String, ByVal cryptoKey As String) As v2.DataObject.IDevice()

        ' Declared without a size; Array.Resize below creates the 30-slot array.
        Dim DeviceAry As v2.DataObject.IDevice()
        ' This single loaded V65 object is the source for every conversion from V64 down to V322.
        Dim Objv65Device As v4.DataObjectV65.CDevice
        'V2.0
        Dim Objv2Device As v2.DataObject.CDevice = Nothing
        'V2.3
        Dim Objv23Device As v2.DataObjectV23.CDevice = Nothing
        'V3.0
        Dim Objv3Device As v3.DataObjectV30.CDevice = Nothing
        'V3.1
        Dim Objv31Device As v3.DataObjectV31.CDevice = Nothing
        'V3.2
        Dim Objv32Device As v3.DataObjectV32.CDevice = Nothing
        'V3.2.2
        Dim Objv322Device As v4.DataObjectV322.CDevice = Nothing
        'V3.4
        Dim Objv34Device As v4.DataObjectV34.CDevice = Nothing
        'V3.4.5
        Dim Objv345Device As v4.DataObjectV345.CDevice = Nothing
        'V4.0
        Dim Objv40Device As v4.DataObjectV40.CDevice = Nothing
        'V4.0.1
        Dim Objv401Device As v4.DataObjectV401.CDevice = Nothing
        'V4.1
        Dim Objv41Device As v4.DataObjectV41.CDevice = Nothing
        'V4.2
        Dim Objv42Device As v4.DataObjectV42.CDevice = Nothing
        'V4.2.1
        Dim Objv421Device As v4.DataObjectV421.CDevice = Nothing
        'V4.2.2
        Dim Objv422Device As v4.DataObjectV422.CDevice = Nothing
        'V5.0
        Dim Objv50Device As v4.DataObjectV50.CDevice = Nothing
        'V5.1
        Dim Objv51Device As v4.DataObjectV51.CDevice = Nothing
        'V5.1.1 for smart
        Dim Objv511sDevice As v4.DataObjectV511s.CDevice = Nothing
        'V5.1.2 for smart
        Dim Objv512sDevice As v4.DataObjectV512s.CDevice = Nothing
        'V5.1.5 for smart
        Dim Objv515sDevice As v4.DataObjectV515s.CDevice = Nothing
        'V5.2
        Dim Objv52Device As v4.DataObjectV52.CDevice = Nothing
        'V5.2.1
        Dim Objv521Device As v4.DataObjectV521.CDevice = Nothing
        'V5.3
        Dim Objv53Device As v4.DataObjectV53.CDevice = Nothing
        'V5.4
        Dim Objv54Device As v4.DataObjectV54.CDevice = Nothing
        'V5.5
        Dim Objv55Device As v4.DataObjectV55.CDevice = Nothing
        'V6.0
        Dim Objv60Device As v4.DataObjectV60.CDevice = Nothing
        'V6.1
        Dim Objv61Device As v4.DataObjectV61.CDevice = Nothing
        'V6.2
        Dim Objv62Device As v4.DataObjectV62.CDevice = Nothing
        'V6.3
        Dim Objv63Device As v4.DataObjectV63.CDevice = Nothing
        'V6.4
        Dim Objv64Device As v4.DataObjectV64.CDevice = Nothing

        'ファイル読込
        Objv65Device = CLocalFileConctol.GetDeviceData(fileName, cryptoKey)

        'V65  →  V64
        Objv64Device = v4.DataConvertV65.UnityToUnity.V65toV64.CConvertDevice.DevicetoV64(Objv65Device)
        ' The targets from V64 down to V50 also take IsMonoMachine. The smart and V4x/V3x targets
        ' converted later take only AppOptionInfo.
        Objv64Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV64.CConvertDevice.DataDatatoV64(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V63
        Objv63Device = v4.DataConvertV65.UnityToUnity.V65toV63.CConvertDevice.DevicetoV63(Objv65Device)
        Objv63Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV63.CConvertDevice.DataDatatoV63(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V62
        Objv62Device = v4.DataConvertV65.UnityToUnity.V65toV62.CConvertDevice.DevicetoV62(Objv65Device)
        Objv62Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV62.CConvertDevice.DataDatatoV62(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V61
        Objv61Device = v4.DataConvertV65.UnityToUnity.V65toV61.CConvertDevice.DeviceToV61(Objv65Device)
        Objv61Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV61.CConvertDevice.DataDataToV61(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V60
        Objv60Device = v4.DataConvertV65.UnityToUnity.V65toV60.CConvertDevice.DeviceToV60(Objv65Device)
        Objv60Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV60.CConvertDevice.DataDataToV60(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V55
        Objv55Device = v4.DataConvertV65.UnityToUnity.V65toV55.CConvertDevice.DeviceToV55(Objv65Device)
        Objv55Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV55.CConvertDevice.DataDataToV55(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V54
        Objv54Device = v4.DataConvertV65.UnityToUnity.V65toV54.CConvertDevice.DeviceToV54(Objv65Device)
        Objv54Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV54.CConvertDevice.DataDataToV54(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65 →  V53
        Objv53Device = v4.DataConvertV65.UnityToUnity.V65toV53.CConvertDevice.DeviceToV53(Objv65Device)
        Objv53Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV53.CConvertDevice.DataDataToV53(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V521
        Objv521Device = v4.DataConvertV65.UnityToUnity.V65toV521.CConvertDevice.DeviceToV521(Objv65Device)
        Objv521Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV521.CConvertDevice.DataDataToV521(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V52
        Objv52Device = v4.DataConvertV65.UnityToUnity.V65toV52.CConvertDevice.DeviceToV52(Objv65Device)
        Objv52Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV52.CConvertDevice.DataDataToV52(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V51
        Objv51Device = v4.DataConvertV65.UnityToUnity.V65toV51.CConvertDevice.DeviceToV51(Objv65Device)
        Objv51Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV51.CConvertDevice.DataDataToV51(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V50
        Objv50Device = v4.DataConvertV65.UnityToUnity.V65toV50.CConvertDevice.DeviceToV50(Objv65Device)
        Objv50Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV50.CConvertDevice.DataDataToV50(Objv65Device.DeviceDataB02, Me.AppOptionInfo, Objv65Device.IsMonoMachine)

        'V65  →  V515s
        Objv515sDevice = v4.DataConvertV65.UnityToUnity.V65toV515s.CConvertDevice.DevicetoV515s(Objv65Device)
        ' The V515s, V512s and V511s smart targets are converted straight from V65, like the
        ' numbered generations above them.
        Objv515sDevice.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV515s.CConvertDevice.DataDatatoV515s(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V512s
        Objv512sDevice = v4.DataConvertV65.UnityToUnity.V65toV512s.CConvertDevice.Devicetov512s(Objv65Device)
        Objv512sDevice.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV512s.CConvertDevice.DataDatatov512s(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V511s
        Objv511sDevice = v4.DataConvertV65.UnityToUnity.V65toV511s.CConvertDevice.Devicetov511s(Objv65Device)
        Objv511sDevice.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV511s.CConvertDevice.DataDatatov511s(Objv65Device.DeviceDataB02, Me.AppOptionInfo)


        'V65  →  V422
        Objv422Device = v4.DataConvertV65.UnityToUnity.V65toV422.CConvertDevice.DeviceToV422(Objv65Device)
        Objv422Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV422.CConvertDevice.DataDataToV422(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V421
        Objv421Device = v4.DataConvertV65.UnityToUnity.V65toV421.CConvertDevice.DeviceToV421(Objv65Device)
        Objv421Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV421.CConvertDevice.DataDataToV421(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V42
        Objv42Device = v4.DataConvertV65.UnityToUnity.V65toV42.CConvertDevice.DeviceToV42(Objv65Device)
        Objv42Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV42.CConvertDevice.DataDataToV42(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V41
        Objv41Device = v4.DataConvertV65.UnityToUnity.V65toV41.CConvertDevice.DeviceToV41(Objv65Device)
        Objv41Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV41.CConvertDevice.DataDataToV41(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V40.1
        Objv401Device = v4.DataConvertV65.UnityToUnity.V65toV401.CConvertDevice.DeviceToV401(Objv65Device)
        Objv401Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV401.CConvertDevice.DataDataToV401(Objv65Device.DeviceDataB02, Me.AppOptionInfo)


        'V65  →  V34.5
        Objv345Device = v4.DataConvertV65.UnityToUnity.V65toV345.CConvertDevice.DeviceToV345(Objv65Device)
        Objv345Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV345.CConvertDevice.DataDataToV345(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V34
        Objv34Device = v4.DataConvertV65.UnityToUnity.V65toV34.CConvertDevice.DeviceToV34(Objv65Device)
        Objv34Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV34.CConvertDevice.DataDataToV34(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V65  →  V322
        Objv322Device = v4.DataConvertV65.UnityToUnity.V65toV322.CConvertDevice.DeviceToV322(Objv65Device)
        Objv322Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V65toV322.CConvertDevice.DataDataToV322(Objv65Device.DeviceDataB02, Me.AppOptionInfo)

        'V34  →  V4.0
        Objv40Device = v4.DataConvertV65.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(Objv34Device)
        ' V40 is converted from the V34 result above, not from V65, so the V34 step must run
        ' first. This step and all older ones take no AppOptionInfo.
        Objv40Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(Objv34Device.DeviceDataB02)


        'V4.0  →  V3.2
        Objv32Device = v4.DataConvertV65.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(Objv40Device)
        ' From here each generation is derived from the previous one: V40 to V32 to V31 to V30,
        ' and V30 then feeds both V23 and V20. Moving a step ahead of the one it reads from would
        ' pass Nothing into the conversion.
        Objv32Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(Objv40Device.DeviceDataB02)
        'V3.2  →  V3.1
        Objv31Device = v4.DataConvertV65.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(Objv32Device)
        Objv31Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(Objv32Device.DeviceDataB02)

        'V3.1  →  V3.0
        Objv3Device = v4.DataConvertV65.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(Objv31Device)
        Objv3Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(Objv31Device.DeviceDataB02)

        'V3.0  →  V2.3
        Objv23Device = v4.DataConvertV65.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(Objv3Device)
        Objv23Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(Objv3Device.DeviceDataB02)

        'V3.0  →  V20
        Objv2Device = v4.DataConvertV65.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(Objv3Device)
        Objv2Device.DeviceDataB02 = v4.DataConvertV65.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(Objv3Device.DeviceDataB02)

        ' Array.Resize on a variable that is Nothing creates a new array of that length. 30 is
        ' exactly the number of objects stored below, from index 0 to 29.
        Array.Resize(DeviceAry, 30)

        ' The order is V65 down to V50, then the smart V515s, V512s and V511s, then V422 down to
        ' V322. After those come V40 and the chain-derived V32 to V20, so V40 sits after V322
        ' rather than in numeric order. Code reading by index depends on this layout.
        DeviceAry(0) = Objv65Device
        DeviceAry(1) = Objv64Device
        DeviceAry(2) = Objv63Device
        DeviceAry(3) = Objv62Device
        DeviceAry(4) = Objv61Device
        DeviceAry(5) = Objv60Device
        DeviceAry(6) = Objv55Device
        DeviceAry(7) = Objv54Device
        DeviceAry(8) = Objv53Device
        DeviceAry(9) = Objv521Device
        DeviceAry(10) = Objv52Device
        DeviceAry(11) = Objv51Device
        DeviceAry(12) = Objv50Device
        DeviceAry(13) = Objv515sDevice
        DeviceAry(14) = Objv512sDevice
        DeviceAry(15) = Objv511sDevice
        DeviceAry(16) = Objv422Device
        DeviceAry(17) = Objv421Device
        DeviceAry(18) = Objv42Device
        DeviceAry(19) = Objv41Device
        DeviceAry(20) = Objv401Device
        DeviceAry(21) = Objv345Device
        DeviceAry(22) = Objv34Device
        DeviceAry(23) = Objv322Device
        DeviceAry(24) = Objv40Device
        DeviceAry(25) = Objv32Device
        DeviceAry(26) = Objv31Device
        DeviceAry(27) = Objv3Device
        DeviceAry(28) = Objv23Device
        DeviceAry(29) = Objv2Device


        ' Every slot is filled, so no element is Nothing unless a converter itself returned
        ' Nothing.
        Return DeviceAry

    End Function

    ''' <summary>
    ''' Stamps last-access dates on selected load-config entries and, if any entry was stamped,
    ''' raises a change notification. The object is changed in place, so the caller sees the new
    ''' dates as well.
    ''' </summary>
    Public Sub NotifyLastAccessDate(ByRef objDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Dim bIsChangeInfo As Boolean = False
        ' One timestamp is taken once and reused, so every entry stamped in this call gets the
        ' same date.
        Dim objNow = Now

        'NetworkIF Info
        If (objDeviceManagementInfo.IsLocalFileManagement = False) Then
            ' Network interface info is stamped whenever the device is not managed by local file,
            ' with no DoLoad or load-option check.
            objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.NetworkIFInfo).LastAccessDate = objNow
            bIsChangeInfo = True
        End If

        'Card Info
        Dim objCardInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CardInfo)
        If objCardInfo.DoLoad = True Then
            ' Card info is stamped only when it is set to load and either its option is
            ' ManagedFromSameFWVersion or the device is managed by local file. For example, DoLoad
            ' True with another option on an online device leaves the date unchanged.
            If (objCardInfo.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.ManagedFromSameFWVersion) OrElse
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CardInfo).LastAccessDate = objNow
                bIsChangeInfo = True
            End If
        End If

        'Communication Info
        Dim objComInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CommunicationInfo)
        ' Same rule as for card info, applied to the communication entry.
        If objComInfo.DoLoad = True Then
            If (objComInfo.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.ManagedFromSameFWVersion) OrElse
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                ' A stamp on the communication entry also raises the notification below.
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CommunicationInfo).LastAccessDate = objNow
                bIsChangeInfo = True
            End If
        End If

        'Service Info
        Dim objSV As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ServiceInfo)
        ' Same rule again, applied to the service entry.
        If objSV.DoLoad = True Then
            If (objSV.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.ManagedFromSameFWVersion) OrElse
                objDeviceManagementInfo.IsLocalFileManagement = True Then
                ' A stamp on the service entry also triggers the notification.
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ServiceInfo).LastAccessDate = objNow
                bIsChangeInfo = True
            End If
        End If

        ' Notification goes out only when some entry was stamped. A local-file device with no
        ' entry set to load gets neither a stamp nor a notification. The Copy() is passed, not the
        ' caller's object.
        If bIsChangeInfo Then
            '素通しで通知
            NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy())
        End If
    End Sub


#Region " 一括コピー用追加機能 "

    ''' <summary>
    ''' Admin再取得のタスクを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetConfirmAdminWithoutGuiTask() As v2.Plugin.InterfaceDefine.IExecutableTask
        ' Returns no task.
        Return Nothing
    End Function

    ''' <summary>
    ''' 一括コピーのコピー元のデバイス読込を行う専用のタスクを返します。
    ''' </summary>
    ''' <param name="LogFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetBulkCopySourceDeviceLoadTask(ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        ' The task is given the log folder, the caller's log file name, the data folder and the
        ' plugin's CryptoKey.
        Dim ret As v4.SdkLibV65.ExecutableTask.CBulkCopySourceDeviceLoadTask = New v4.SdkLibV65.ExecutableTask.CBulkCopySourceDeviceLoadTask(Me.LogFolderPath, LogFileName, Me.DataFolderPath, Me.CryptoKey)
        ' The task receives Copy() of the current target info rather than the plugin's own
        ' reference.
        ret.DeviceManagementInfo = Me.TargetDeviceManagementInfo.Copy()
        ' The task is returned as IExecutableTask and is not run here.
        Return ret
    End Function

    ''' <summary>
    ''' 一括コピー時にコピー先のデバイス上書き確認を行う専用のタスクを返します。
    ''' </summary>
    ''' <param name="LogFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetBulkCopyDestinationConfirm(ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        ' Returns no task.
        Return Nothing
    End Function

    ''' <summary>
    ''' 一括コピーのコピー先のデバイス書込を行う専用のタスクを返します。
    ''' </summary>
    ''' <param name="_device"></param>
    ''' <param name="LogFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetBulkCopyWriteTask(_device As v2.DataObject.CDevice, ByVal LogFileName As String) As v2.Plugin.InterfaceDefine.IExecutableTask
        ' Returns no task, and the _device argument is not used.
        Return Nothing
    End Function
#End Region

#Region " Implements "
    ''' <summary>
    ''' 対応機種情報をXMLファイルから読み込みます。
    ''' </summary>
    ''' <returns>対応機種情報</returns>
    ''' <remarks></remarks>
    Public Function GetTargetDeviceCollection() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        ' This empty collection is immediately replaced by the reader's result, which may be
        ' Nothing.
        Dim ret As v2.Plugin.InterfaceDefine.CDeviceKeyCollection = New v2.Plugin.InterfaceDefine.CDeviceKeyCollection()

        ' The path resolves to plugins\PSDA\runtime\plugins\IcarusPh10Plugin.xml under
        ' Application.StartupPath, the same file that GetTargetDeviceColorEnable reads.
        ret = ReadPluginXml(Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\" + "IcarusPh10Plugin.xml")

        Return ret

    End Function

    Public Overrides Function CanOperateFunctionEx(_func As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction, sysOid As String) As Boolean

        ' The answer depends only on _func; sysOid is not consulted.
        Select Case _func
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ProductKey
                '■プロダクト・キー対応
                Return True
            Case v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SoftwareOption
                Return True
            Case Else
                ' Every function other than ProductKey and SoftwareOption reports False.
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Xmlデータ(*.Xml)を読み込む。
    ''' </summary>
    ''' <param name="_FileName">Xmlファイル名</param>
    ''' <returns>成功:CDeviceKeyCollectionオブジェクト / 失敗:Nothing を返す。</returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml(ByVal _FileName As String) As v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        Dim xmlDoc As XmlDocument = New XmlDocument
        ' With no resolver, XmlDocument does not fetch external resources such as DTDs that the
        ' file references.
        xmlDoc.XmlResolver = Nothing
        ' The cnt counter tracks the position of the current SysObjectId entry and is used to pick
        ' the matching FirmwareVersion and DeviceDisplayName.
        Dim cnt As Integer
        Dim strSysObjectId As String
        Dim strFirmVersion As String
        Dim strDisplayName As String
        Dim DeviceKeyInfo As v2.Plugin.InterfaceDefine.CDeviceKey
        Dim DevicekeyCollection As v2.Plugin.InterfaceDefine.CDeviceKeyCollection = New v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        strSysObjectId = ""
        strFirmVersion = ""
        strDisplayName = ""
        cnt = 0

        Try
            xmlDoc.Load(_FileName) ' 文書データをロード
            Dim rootNode As XmlNode = xmlDoc.DocumentElement ' ルートエレメント

            ' The expected shape is root > SysObjectIds > SysObjectId with an Id attribute. Other
            ' child names are skipped at each level.
            For Each Level0_Node As XmlNode In rootNode.ChildNodes

                If Level0_Node.Name = "SysObjectIds" Then

                    For Each Level1_Node As XmlNode In Level0_Node.ChildNodes

                        If Level1_Node.Name = "SysObjectId" Then
                            ' The loop only copies the value of the attribute named Id into
                            ' strSysObjectId.
                            For Each Level2_Node As XmlAttribute In Level1_Node.Attributes

                                If Level2_Node.Name.Equals("Id") Then
                                    strSysObjectId = Level2_Node.InnerText

                                End If
                            Next

                            ' //FirmwareVersion searches the whole document, not only this
                            ' element, and the cnt-th match is paired with the cnt-th entry. For
                            ' example, for the third entry (cnt = 2) the third FirmwareVersion in
                            ' the file is used wherever it sits. If there are fewer, Item returns
                            ' Nothing and InnerText throws into the catch.
                            strFirmVersion = Level1_Node.SelectNodes("//FirmwareVersion").Item(cnt).InnerText
                            strDisplayName = Level1_Node.SelectNodes("//DeviceDisplayName").Item(cnt).InnerText
                            DeviceKeyInfo = New v2.Plugin.InterfaceDefine.CDeviceKey(strSysObjectId, strFirmVersion, strDisplayName)
                            ' Each entry goes into the collection through Copy(), so DeviceKeyInfo
                            ' is built new for the next entry anyway.
                            DevicekeyCollection.Add(DeviceKeyInfo.Copy())

                            ' The counter advances only for SysObjectId elements, keeping it
                            ' aligned with the document-wide FirmwareVersion and DeviceDisplayName
                            ' lists.
                            cnt += 1
                        End If
                    Next

                End If

            Next
        Catch ex As Exception

            ' Any failure (missing file, malformed XML, too few elements) discards the entries
            ' read so far. The caller gets Nothing rather than a partial list.
            DevicekeyCollection.Clear()
            DevicekeyCollection = Nothing

        End Try

        Return DevicekeyCollection

    End Function

    ''' <summary>
    ''' カラー/モノクロ対応情報を取得します。
    ''' </summary>
    ''' <returns>カラー対応機種ならTrue</returns>
    ''' <remarks></remarks>
    Public Function IsMyDeviceColorType(strSysobjectID As String) As Boolean

        ' The plugin XML is read again on every call.
        Dim ColorEnableInfoCollection As Hashtable = GetTargetDeviceColorEnable()
        ' An exact key match is tried first. Only when there is none are the keys treated as
        ' patterns.
        If Not ColorEnableInfoCollection.ContainsKey(strSysobjectID) Then

            Dim sys As String
            Dim boolColor As Boolean = Nothing
            Dim result As Boolean = Nothing

            'ハッシュテーブルの中からSECテーブルのSYSIDと一致すればintMFPカラーTypeへ保存後BREAK
            For Each data As DictionaryEntry In ColorEnableInfoCollection

                sys = CStr(data.Key)
                ' Each key becomes a regular expression anchored at both ends, so regex characters
                ' in a key widen the match. For example, key 10.2 also matches 1012, because the
                ' dot matches any character.
                If Text.RegularExpressions.Regex.IsMatch(strSysobjectID, "^" + sys + "$") Then

                    ' The stored value is the text read from the file. CBool turns "True" or
                    ' "False" into the Boolean, and other text throws.
                    boolColor = CBool(data.Value)
                    result = True

                End If

                ' The first matching key ends the loop. Hashtable enumeration order is not the
                ' file order, so when patterns overlap, which one wins is not fixed.
                If result = True Then

                    Exit For

                End If

            Next

            ' If no pattern matched, boolColor is still Nothing, which is False.
            Return boolColor

        Else

            Dim strColor As String = CStr(ColorEnableInfoCollection(strSysobjectID))
            Dim boolColor As Boolean = False

            ' For an exact key, text that Boolean.TryParse cannot read gives False instead of
            ' throwing.
            If Boolean.TryParse(strColor, boolColor) Then

                Return boolColor

            Else

                Return False

            End If

        End If

    End Function

    ''' <summary>
    ''' 対応機種がカラーモデルか否か
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTargetDeviceColorEnable() As System.Collections.Hashtable

        Dim ret As Hashtable = New Hashtable()

        ' Same file as GetTargetDeviceCollection, read through the second parser.
        ret = ReadPluginXml2(Path.Combine(Application.StartupPath, "plugins\PSDA\runtime\plugins") + "\" + "IcarusPh10Plugin.xml")

        Return ret

    End Function

    ''' <summary>
    ''' Xmlデータ(*.Xml)を読み込む。
    ''' </summary>
    ''' <param name="_FileName">Xmlファイル名</param>
    ''' <returns>成功:Hashtableオブジェクト / 失敗:Nothing を返す。</returns>
    ''' <remarks></remarks>
    Private Shared Function ReadPluginXml2(ByVal _FileName As String) As Hashtable

        Dim xmlDoc As XmlDocument = New XmlDocument
        ' As in ReadPluginXml, no external resources are resolved.
        xmlDoc.XmlResolver = Nothing
        Dim cnt As Integer
        Dim strSysObjectId As String
        Dim strColorType As String
        Dim SubKeyCollection As Hashtable = New Hashtable

        strSysObjectId = ""
        strColorType = ""
        cnt = 0

        Try

            xmlDoc.Load(_FileName) ' 文書データをロード
            Dim rootNode As XmlNode = xmlDoc.DocumentElement ' ルートエレメント

            For Each Level0_Node As XmlNode In rootNode.ChildNodes

                If Level0_Node.Name = "SysObjectIds" Then

                    For Each Level1_Node As XmlNode In Level0_Node.ChildNodes

                        If Level1_Node.Name = "SysObjectId" Then

                            For Each Level2_Node As XmlAttribute In Level1_Node.Attributes

                                If Level2_Node.Name.Equals("Id") Then

                                    strSysObjectId = Level2_Node.InnerText

                                End If

                            Next

                            ' If the file has no ColorMachine element anywhere, every entry counts
                            ' as color ("True"). Once any exists, the cnt-th one is paired with
                            ' this entry, and too few of them throws into the catch.
                            If Level1_Node.SelectNodes("//ColorMachine").Count = 0 Then

                                strColorType = Boolean.TrueString

                            Else

                                strColorType = Level1_Node.SelectNodes("//ColorMachine").Item(cnt).InnerText

                            End If

                            ' Hashtable.Add throws on a repeated id, so two entries with the same
                            ' Id make the whole read return Nothing.
                            SubKeyCollection.Add(strSysObjectId, strColorType)

                            ' Counts only SysObjectId entries, matching the position used for
                            ' ColorMachine.
                            cnt += 1

                        End If

                    Next

                End If

            Next

        Catch ex As Exception

            ' As in ReadPluginXml, a failure drops all entries and the caller receives Nothing.
            SubKeyCollection.Clear()
            SubKeyCollection = Nothing

        End Try

        Return SubKeyCollection

    End Function

#End Region

End Class
