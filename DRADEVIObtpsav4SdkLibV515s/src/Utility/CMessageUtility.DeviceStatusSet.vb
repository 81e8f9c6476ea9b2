' Each shared function parses one XML message string into an XmlDocument and copies element text
' into the settings or status object passed ByRef. The objects covered are date and time,
' operation-level locks, storage, device status, alerts, copy programs, power and the weekly
' timer. Most functions fill the target's properties in place, so a False return or an exception
' can leave it partly updated. SetPowerSetting instead replaces the reference. LoadXml runs before
' any Try, so malformed XML surfaces as an XmlException to the caller, never as False. The
' functions share no state and can be called in any order.
Imports System.Data.SqlTypes
Imports System.Xml
Imports DRADEVIO.BO.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Storage

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' 装置設定データのXMLデータより装置設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="SystemPermanentSetting"></param>
    ''' <returns></returns>
    Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CDateTimeSetting) As Boolean
        Dim xmlDoc As New XmlDocument
        ' Parsing happens before the Try, so invalid XML throws to the caller instead of returning
        ' False.
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' get node
        Dim pNode As System.Xml.XmlNode
        pNode = xmlDoc.SelectSingleNode("//DateTime")

        Try

            pNode = xmlDoc.SelectSingleNode("//DateTime")
            ' Without a DateTime element anywhere in the document, the method returns False and
            ' leaves the target untouched.
            If pNode Is Nothing Then
                Return False
            End If
            '日付時刻
            ' 年
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
            ' Every date and time field is optional. A missing element, or an empty one with no
            ' text node, leaves that property at its previous value, so the message's values are
            ' merged over the existing ones.
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Year = pNode.Value
            End If
            ' 月
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Month = pNode.Value
            End If
            ' 日
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Day = pNode.Value
            End If
            ' 時
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Hour = pNode.Value
            End If
            ' 分
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Minute = pNode.Value
            End If
            'タイムゾーン（その2）
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()") '設定状態
            If Not pNode Is Nothing Then
                ' The TimeZone2 values sit under DateTime/Time, while SummerTime below is a
                ' sibling of Time directly under DateTime.
                SystemPermanentSetting.ComDateTime.TimeZone2.Enable = pNode.Value
            End If
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()") '基準時間との差分の方向
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = pNode.Value
            End If
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()") '基準時間との時間差（時）
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Hour = pNode.Value
            End If
            pNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()") '基準時間との時間差（分）
            If Not pNode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Minute = pNode.Value
            End If
            '夏時間
            pNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()") '設定状態
            If Not pNode Is Nothing Then
                SystemPermanentSetting.SummerTime.Enable = pNode.Value
            End If
            pNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()") '値
            If Not pNode Is Nothing Then
                SystemPermanentSetting.SummerTime.Value = pNode.Value
            End If

            ' Reached whenever a DateTime element exists, even if it held none of the child values
            ' above.
            Return True

        Catch e As Exception
            ' node is null
            pNode = Nothing

        End Try
        ' Only the Catch path falls through to here. Properties assigned before the exception keep
        ' their new values.
        Return False
    End Function

    ''' <summary>
    ''' 操作レベル設定データ(Permanent.COperationLevel)のXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="OperationLevel"></param>
    ''' <returns></returns>
    Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As COperationLevel) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' get node
        Dim pNode As System.Xml.XmlNode
        pNode = xmlDoc.SelectSingleNode("//OperationLevel")

        Try

            pNode = xmlDoc.SelectSingleNode("//OperationLevel")
            ' A message without an OperationLevel element returns False before any property is
            ' touched.
            If pNode Is Nothing Then
                Return False
            End If

            ' These lock values are required. If the element is missing or empty, SelectSingleNode
            ' gives Nothing and .Value throws, so the Catch returns False. For example, a message
            ' lacking OverlayLock still sets AddressLock through MagnificationLock before failing.
            OperationLevel.AddressLock = xmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsmgr).Value
            OperationLevel.DeleteJobLock = xmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsmgr).Value
            OperationLevel.DirectEditAddressLock2 = xmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", nsmgr).Value
            ' FromAddressLock2 is optional. When absent, the property keeps its previous value
            ' instead of failing the call.
            pNode = xmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nsmgr)
            If Not pNode Is Nothing Then
                OperationLevel.FromAddressLock2 = pNode.Value
            End If
            OperationLevel.MagnificationLock = xmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsmgr).Value
            OperationLevel.OverlayLock = xmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsmgr).Value
            OperationLevel.PriorityJobChangeLock = xmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsmgr).Value
            OperationLevel.AuthDataRegisterLock = xmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nsmgr).Value
            ' ChangeSynchronizedTrack is optional in the same way as FromAddressLock2.
            pNode = xmlDoc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", nsmgr)
            If Not pNode Is Nothing Then
                OperationLevel.ChangeSynchronizedTrack = pNode.Value
            End If

            Dim nodes As XmlNodeList = xmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
            Dim pro As CProtectCopyProgram
            ' The collection is replaced rather than appended to, so entries from an earlier call
            ' never accumulate. A message with no ProtectCopyProgram elements leaves an empty
            ' collection.
            OperationLevel.ProtectCopyProgramList = Nothing
            OperationLevel.ProtectCopyProgramList = New CProtectCopyProgramCollection

            ' KeyNo and Lock are read relative to each ProtectCopyProgram, and both are required.
            ' If an entry lacks one, the call returns False, and the list keeps the entries added
            ' before it.
            For Each node As XmlNode In nodes
                pro = New CProtectCopyProgram
                ' プログラム番号
                pro.KeyNo = node.SelectSingleNode("KeyNo/text()", nsmgr).Value
                'プログラムのロック状態
                pro.Lock = node.SelectSingleNode("Lock/text()", nsmgr).Value
                OperationLevel.ProtectCopyProgramList.Add(pro)
            Next

            Return True

        Catch e As Exception
            ' node is null
            pNode = Nothing

        End Try

        Return False

    End Function

    ''' <summary>
    ''' 機器情報（ストレージ）データのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="StorageInf"></param>
    ''' <returns></returns>
    Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV515s.Device.AdminInfo.CStorageInf) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim pNode As System.Xml.XmlNode

        Try
            Dim HardDisk As CHardDisk
            Dim Ram As CRam
            pNode = xmlDoc.SelectSingleNode("//Storage")

            ' A missing Storage element returns False before either list is reset.
            If pNode Is Nothing Then
                Return False
            End If
            '件数分繰り返すのに必要な要素数を取得

            Dim Count As Integer = 0

            StorageInf.HardDiskList = Nothing
            ' HardDiskList hangs directly off StorageInf, while the RAM list below lives on
            ' StorageInf.Storage.
            StorageInf.HardDiskList = New CHardDiskList

            Dim HardDiskNodes As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

            ' The inner paths start with //, so they search the whole document rather than only
            ' Node. Each field is taken as the Count-th match in document order. The second
            ' HardDisk (Count = 1) therefore reads Item(1) of every HardDisk/Name text. Pairing
            ' holds only when each HardDisk has exactly one Name, Size and Used with text. Item
            ' past the end returns Nothing, so .Value throws and the call returns False.
            For Each Node As XmlNode In HardDiskNodes

                HardDisk = New CHardDisk
                ' 名称
                HardDisk.Name = Node.SelectNodes("//HardDisk/Name/text()", nsmgr).Item(Count).Value
                ' サイズ
                HardDisk.Size = Node.SelectNodes("//HardDisk/Size/text()", nsmgr).Item(Count).Value
                ' 使用量
                HardDisk.Used = Node.SelectNodes("//HardDisk/Used/text()", nsmgr).Item(Count).Value

                StorageInf.HardDiskList.Add(HardDisk)
                ' Count tracks the position of the current HardDisk so it can index the
                ' document-wide value lists.
                Count += 1
            Next

            ' RAM部分
            Count = 0

            StorageInf.Storage.RamList = Nothing
            StorageInf.Storage.RamList = New CRamList

            Dim GetRamNodes As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//Storage/RamList/Ram")

            ' The Ram paths use //Size, //StorageType and //Used after Ram, so a matching element
            ' at any depth under a Ram counts. Each value is again the Count-th match in document
            ' order.
            For Each Node As XmlNode In GetRamNodes
                Ram = New CRam

                ' サイズ
                Ram.Size = Node.SelectNodes("//RamList/Ram//Size/text()", nsmgr).Item(Count).Value
                ' 保存領域名
                Ram.StorageType = Node.SelectNodes("//RamList/Ram//StorageType/text()", nsmgr).Item(Count).Value
                ' 使用量
                Ram.Used = Node.SelectNodes("//RamList/Ram//Used/text()", nsmgr).Item(Count).Value

                StorageInf.Storage.RamList.Add(Ram)
                Count += 1
            Next

            ' Reached only after both lists are rebuilt. A Storage element with no HardDisk or Ram
            ' entries still returns True with empty lists.
            Return True

        Catch e As Exception
            ' node is null
            pNode = Nothing
        End Try

        Return False

    End Function

    ''' <summary>
    ''' 機器状態データのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="StatusInfo"></param>
    ''' <returns></returns>
    Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As CDeviceStatusInfo) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' This function has no Try, so any missing required value throws NullReferenceException to
        ' the caller. The only return is True.
        Dim pNode As System.Xml.XmlNode

        '機器の状態(プリンタ)
        pNode = xmlDoc.SelectSingleNode("//PrinterStatus")
        ' The Status element fills the State property. Status and Detail are both required for the
        ' printer and the scanner.
        StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", nsmgr).Value
        StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", nsmgr).Value
        '機器の状態(スキャナー)
        pNode = xmlDoc.SelectSingleNode("//ScannerStatus")
        StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", nsmgr).Value
        StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", nsmgr).Value

        ' システム状態
        pNode = xmlDoc.SelectSingleNode("//SystemStatus")
        ' All six system-status values and the three power values below are required and read in
        ' order. A later failure leaves the earlier ones already written.
        StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", nsmgr).Value
        StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsmgr).Value
        StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", nsmgr).Value
        StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsmgr).Value
        StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsmgr).Value
        StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", nsmgr).Value

        ' 電源状態
        pNode = xmlDoc.SelectSingleNode("//PowerStatus")
        StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", nsmgr).Value
        StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", nsmgr).Value
        StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", nsmgr).Value

        ' 一時救済 '2008.04.15 項目増加対応
        'Tray1 用紙トレイ1
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
        ' Each TemporaryRescue item is optional, and an absent one keeps its previous value. The
        ' check is on the element, not its text, so an empty element such as <Tray1/> passes the
        ' check and then throws on .Value.
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsmgr).Value
        End If
        'Tray2 用紙トレイ2
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsmgr).Value
        End If
        'Tray3 用紙トレイ3
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsmgr).Value
        End If
        'Tray4 用紙トレイ4
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsmgr).Value
        End If
        'Lct ブレットフィーダー
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", nsmgr).Value
        End If
        'IrEdh ラージフェースダウントレイ
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsmgr).Value
        End If
        'ManualTray マルチパスフィーダー
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsmgr).Value
        End If
        'YMCUnit YMCユニット?
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsmgr).Value
        End If
        'Adf ADF
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", nsmgr).Value
        End If
        'Hdd ハードディスク
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsmgr).Value
        End If
        'PaperInputTray バイパストレイ
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsmgr).Value
        End If
        'Punch パンチユニット
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", nsmgr).Value
        End If
        'PZFolder パウチフォルダ
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsmgr).Value
        End If
        'Folder フォルダー
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", nsmgr).Value
        End If
        'Fax FAX
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", nsmgr).Value
        End If
        'Network ネットワーク
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", nsmgr).Value
        End If
        'Parallel パラレル（IEEE1284)
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsmgr).Value
        End If
        'Usb USB
        pNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
        If Not pNode Is Nothing Then
            StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", nsmgr).Value
        End If

        ' Every path that does not throw ends here, so callers cannot get False from this
        ' function.
        Return True

    End Function

    ''' <summary>
    ''' アラート設定データのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Alert"></param>
    ''' <returns></returns>
    Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As CAlert) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' get node
        Dim pNode As System.Xml.XmlNode
        Try
            pNode = xmlDoc.SelectSingleNode("//Alert")
            ' An absent Alert element returns False. Otherwise every value below is required,
            ' starting with Enable.
            If pNode Is Nothing Then
                Return False
            End If

            'アラート
            Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", nsmgr).Value 'アラート設定（使用/未使用）
            Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", nsmgr).Value 'レポートアドレス
            Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", nsmgr).Value 'レポート送信時刻
            '通知項目
            Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", nsmgr).Value
            ' The ten report-item flags are assigned in order. If NoToner is missing, Jam through
            ' NoStaple are already updated when the Catch returns False.
            Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", nsmgr).Value
            Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", nsmgr).Value
            Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", nsmgr).Value
            Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", nsmgr).Value
            Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", nsmgr).Value
            Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", nsmgr).Value
            Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", nsmgr).Value
            Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", nsmgr).Value
            Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", nsmgr).Value

            ' True means all thirteen alert values were found and assigned.
            Return True

        Catch e As Exception
            ' node is null
            pNode = Nothing
        End Try

        Return False

    End Function

    ''' <summary>
    ''' コピープログラムのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="CopyConfiguration"></param>
    ''' <returns></returns>
    Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As CCopyConfiguration) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim pNode As System.Xml.XmlNode
        pNode = xmlDoc.SelectSingleNode("//CopyProgramInfo")

        Try
            ' There is no presence check for CopyProgramInfo itself. A missing or empty MaxValue
            ' or Support throws into the Catch, and MaxValue may already be set when Support
            ' fails.
            CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
            CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value
            Return True

        Catch e As Exception
            pNode = Nothing
            ' Unlike the other functions, the failure return sits inside the Catch itself.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 電源設定データのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Power"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As CPower) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' get node
        Dim pNode As System.Xml.XmlNode
        ' The first Power element anywhere in the document is used. If there is none, pNode is
        ' Nothing and OuterXml below throws to the caller, because this function has no Try.
        pNode = xmlDoc.SelectSingleNode("//Power")

        Dim obj As Object
        Dim sr As System.Xml.Serialization.XmlSerializer
        ' The serializer maps the Power element's markup onto CPower. The element's name and
        ' namespace must match the root the serializer derives for CPower, or Deserialize throws
        ' InvalidOperationException.
        sr = New System.Xml.Serialization.XmlSerializer(GetType(CPower))
        obj = sr.Deserialize(New System.IO.StringReader(pNode.OuterXml))

        If Not obj Is Nothing Then
            ' The caller's reference is replaced with a newly built object instead of being filled
            ' in place. Other references to the old CPower do not see these values.
            Power = CType(obj, CPower)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 週間タイマ設定データのXMLデータより設定を行う
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="WeeklyTimer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As CWeeklyTimer) As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        ' namespace manager
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        '## 2011/08/02 Upd start

        WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value '実行条件設定（使用/未使用）
        Dim pNode As System.Xml.XmlNode
        ' OffPowerMode is optional and read through InnerText. An empty element gives an empty
        ' string rather than an exception, and a missing one keeps the previous value.
        pNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
        If Not pNode Is Nothing Then
            WeeklyTimer.OffPowerMode = pNode.InnerText 'オープン後オフパワー
        End If

        ' These LunchTime values and OverTime.Enable, like WeeklyTimer.Enable above, are read
        ' before the Try. A missing or empty element therefore throws NullReferenceException to
        ' the caller instead of returning False.
        WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value '昼休止中スケジュール
        WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value

        WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value '延長スケジュール
        ' Start 'パスワード'タグ付加に伴う処理
        pNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
        ' Password is optional and uses InnerText, so an empty Password element sets an empty
        ' string.
        If Not pNode Is Nothing Then
            WeeklyTimer.OverTime.Password = pNode.InnerText
        End If
        ' End

        Try
            '週間スケジュール（リスト形式）
            Dim nodes As XmlNodeList = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
            Dim obj As CWeeklyTimerSetting
            WeeklyTimer.WeeklyTimerSettingList = Nothing
            ' The schedule list is rebuilt on every call, so a message with no WeeklyTimerSetting
            ' entries leaves it empty.
            WeeklyTimer.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection

            For Each node As XmlNode In nodes
                ' Start 選択要素を追加
                pNode = node
                ' End 

                obj = New CWeeklyTimerSetting
                ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                ' An empty or missing child gives an empty value for that field only.
                obj.Enable = isNullStr(node.SelectSingleNode("Enable/text()")) '設定
                obj.Week = isNullStr(node.SelectSingleNode("Week/text()")) '曜日
                obj.OnTime.Hour = isNullStr(node.SelectSingleNode("OnTime/Hour/text()")) 'オンタイム時間
                obj.OnTime.Minute = isNullStr(node.SelectSingleNode("OnTime/Minute/text()")) 'オンタイム分
                obj.OffTime.Hour = isNullStr(node.SelectSingleNode("OffTime/Hour/text()")) 'オフタイム時間
                obj.OffTime.Minute = isNullStr(node.SelectSingleNode("OffTime/Minute/text()")) 'オフタイム分

                WeeklyTimer.WeeklyTimerSettingList.Add(obj.Copy)

            Next
            '## 2011/08/02 Upd end

            '### 2011/06/21 Dev-12 Add(Start)
            '自動調整設定(補正強度)
            Dim CompulsionNode As System.Xml.XmlNode
            '自動調整設定(補正強度)
            CompulsionNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)
            ' When LearningSetting/Enable is absent or empty, the code sets the IsEnable property
            ' to False. When present, it assigns the text to the Enable property instead.
            If CompulsionNode Is Nothing Then
                WeeklyTimer.LearningSetting.IsEnable = False '後方互換のため、タグ削除状態を保証
            Else
                WeeklyTimer.LearningSetting.Enable = CompulsionNode.Value
            End If

            CompulsionNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
            ' An absent or empty AutoAdjustmentLevel becomes "1". For example,
            ' <AutoAdjustmentLevel/> has no text node, so the value is still "1".
            If CompulsionNode Is Nothing Then
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1" '後方互換のため、タグ削除状態を保証
            Else
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = CompulsionNode.Value
            End If

            '週毎設定リスト
            Dim LearningTimerListnodes As XmlNodeList = xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
            Dim newLearningTimer As CLearningTimer
            ' The learning-timer list is replaced rather than extended. Its source path starts
            ' with //LearningSetting, so it matches LearningSetting elements anywhere in the
            ' document, not only under WeeklyTimer.
            WeeklyTimer.LearningSetting.LearningTimerList = Nothing
            WeeklyTimer.LearningSetting.LearningTimerList = New CLearningTimerListCollection

            newLearningTimer = Nothing

            ' Every LearningTimer element yields one entry. Missing parts get defaults instead of
            ' failing, so this loop itself never rejects an entry.
            For Each node As XmlNode In LearningTimerListnodes
                ' Start 選択要素を追加
                pNode = node
                ' End 

                newLearningTimer = New CLearningTimer
                Dim LearningDay As System.Xml.XmlNode
                ' Each value is read from this timer's own element. A value the timer lacks
                ' falls back to the default below instead of failing.
                LearningDay = node.SelectSingleNode("Week/text()", nsmgr)
                If LearningDay Is Nothing Then
                    newLearningTimer.Week = "Sun" 'デフォルト値を設定
                Else
                    newLearningTimer.Week = LearningDay.Value
                End If


                'オンタイム時間
                CompulsionNode = node.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                ' Hour and Minute fall back to "0" when the value is absent. An
                ' incomplete LearningTimer entry is therefore still added, not rejected.
                If CompulsionNode Is Nothing Then
                    newLearningTimer.OnTime.Hour = "0" 'デフォルト値を設定
                Else
                    newLearningTimer.OnTime.Hour = CompulsionNode.Value
                End If


                'オンタイム分
                CompulsionNode = node.SelectSingleNode("OnTime/Minute/text()", nsmgr)

                If CompulsionNode Is Nothing Then
                    newLearningTimer.OnTime.Minute = "0" 'デフォルト値を設定
                Else
                    newLearningTimer.OnTime.Minute = CompulsionNode.Value
                End If


                'オフタイム時間
                CompulsionNode = node.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                If CompulsionNode Is Nothing Then
                    newLearningTimer.OffTime.Hour = "0" 'デフォルト値を設定
                Else
                    newLearningTimer.OffTime.Hour = CompulsionNode.Value
                End If


                'オフタイム分
                CompulsionNode = node.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                If CompulsionNode Is Nothing Then
                    newLearningTimer.OffTime.Minute = "0" 'デフォルト値を設定
                Else
                    newLearningTimer.OffTime.Minute = CompulsionNode.Value
                End If

                ' Worked example: <LearningTimer><OnTime><Hour>7</Hour></OnTime></LearningTimer>
                ' yields Week "Sun", OnTime 7:0 and OffTime 0:0 with the values "7", "0", "0" and
                ' "0".
                WeeklyTimer.LearningSetting.LearningTimerList.Add(newLearningTimer.Copy)

            Next
            '### 2011/06/21 Dev-12 Add(End)

            Return True
        Catch e As Exception
            ' node is null
            pNode = Nothing
            ' Only failures inside the Try land here. Values set before the Try, and list entries
            ' already added, stay in the caller's object.
            Return False
        End Try
    End Function

End Class
End Namespace
