' Fills device setting and device status objects from XML response messages, with one shared
' function per object type. Each function loads the message string into its own XmlDocument and
' finds elements with XPath paths that begin with //, which match at any depth. It then writes
' their text into the object passed ByRef, field by field or, for Power, through XmlSerializer.
' The functions share no state, so each one can be called alone and in any order. Most return
' False when their root element is absent or when a read inside their Try block fails. Malformed
' XML and reads placed outside a Try block throw to the caller.
Imports System.Xml
Imports System.Xml.Serialization
Imports CommonDEF
Imports DRADEVIO.bt.psa.v4.Data_Convert.DataConvert
Imports DRADEVIO.bt.psa.v4.CommonDEF.CommonDef
Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-99 OfficeSetupを実現する-D01_SRC_V-CS_086
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="SystemPermanentSetting">DateTimeSettingをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV71.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            ' LoadXml runs before the Try block, so a message that is not well-formed XML raises
            ' XmlException to the caller instead of producing a False result.
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            ' Unprefixed element names in the XPath expressions below match only elements that
            ' have no namespace URI; the m prefix registered here is not used in any path in this
            ' function.
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//DateTime")
            Try
                ' Only the existence of a DateTime element somewhere in the message is checked
                ' here. When there is none, False is returned and the target object is left
                ' exactly as it was.
                xmlNode = xmldoc.SelectSingleNode("//DateTime")
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' Every DateTime field is optional, and a missing element keeps the value already
                ' in the object, so a message carrying only some fields updates only those.
                ' InnerText is used, so an element that exists but is empty writes an empty string
                ' rather than being skipped.
                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/Year")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/Month")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/Day")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/Hour")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/Minute")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = xmlNode.InnerText
                End If

                ' The TimeZone2 values are looked for under Time, so a TimeZone2 element placed
                ' directly under DateTime is not read.
                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlNode.InnerText
                End If

                ' SummerTime is read as a sibling of Time under DateTime, not from inside Time.
                xmlNode = xmldoc.SelectSingleNode("//DateTime/SummerTime/Enable")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = xmlNode.InnerText
                End If

                xmlNode = xmldoc.SelectSingleNode("//DateTime/SummerTime/Value")
                If Not xmlNode Is Nothing Then
                    SystemPermanentSetting.SummerTime.Value = xmlNode.InnerText
                End If

                ' True reports only that a DateTime element existed; it does not mean any of the
                ' individual fields were found.
                Return True
            Catch ex As Exception
                ' After an exception, control reaches End Function, where a Boolean function's
                ' implicit result is False; any fields written before the failure keep their new
                ' values.
                xmlNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-99 OfficeSetupを実現する-D01_SRC_V-CS_087
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="OperationLevel">OperationLevelをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As DataObjectV71.Device.AdminSetting.Permanent.COperationLevel) As Boolean


            ' Parsing happens outside Try here as well, so malformed XML throws to the caller.
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//OperationLevel")

            Try
                ' Without an OperationLevel element the function returns False and changes
                ' nothing.
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel")
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' A text() query yields Nothing for an empty element as well as a missing one, so
                ' an empty AddressLock is treated like an absent one and the old value stays.
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsmgr)
                If Not xmlNode Is Nothing Then
                    OperationLevel.AddressLock = xmlNode.Value
                End If

                ' DeleteJobLock and DirectEditAddressLock2 are required. Calling Value on a
                ' missing node throws NullReferenceException, and the Catch turns that into a
                ' False result after AddressLock may already have been set.
                OperationLevel.DeleteJobLock = xmldoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsmgr).Value
                OperationLevel.DirectEditAddressLock2 = xmldoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", nsmgr).Value
                'V70 TASK/SP-3693 [質問]FromAddressLock2が必須のエレメントになっていない 2018/02/08 -------------
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nsmgr)
                If Not xmlNode Is Nothing Then
                    OperationLevel.FromAddressLock2 = xmlNode.Value
                End If
                'V70 TASK/SP-3693 [質問]FromAddressLock2が必須のエレメントになっていない 2018/02/08 -------------end
                OperationLevel.MagnificationLock = xmldoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsmgr).Value
                'V70 TASK/SP-3693 [質問]FromAddressLock2が必須のエレメントになっていない 2018/02/08 -------------
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsmgr)
                If Not xmlNode Is Nothing Then
                    OperationLevel.OverlayLock = xmlNode.Value
                End If
                'V70 TASK/SP-3693 [質問]FromAddressLock2が必須のエレメントになっていない 2018/02/08 -------------end
                OperationLevel.PriorityJobChangeLock = xmldoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsmgr).Value
                OperationLevel.AuthDataRegisterLock = xmldoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nsmgr).Value

                ' ProgramFunctionByUser and the ChangeSynchronizedTrack that follows are optional
                ' and keep their prior values when absent.
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", nsmgr)
                If Not xmlNode Is Nothing Then
                    OperationLevel.ProgramFunctionByUser = xmlNode.Value
                End If
                'ChangeSynchronizedTrack　追加 start 2019/10/04
                xmlNode = xmldoc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", nsmgr)
                If Not xmlNode Is Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = xmlNode.Value
                End If
                'ChangeSynchronizedTrack　追加 end 2019/10/04

                Dim xmlNodelist As XmlNodeList = xmldoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection

                Dim xmlNodeChild01 As XmlNode
                Dim protectCopyProgramObj As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                For Each xmlNodeChild01 In xmlNodelist
                    'Set Node For Press
                    protectCopyProgramObj = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                    ' KeyNo and Lock are read relative to the current ProtectCopyProgram element,
                    ' and both are required. A program missing either one stops the loop, leaves
                    ' the entries added so far in the list and makes the function yield False.
                    protectCopyProgramObj.KeyNo = xmlNodeChild01.SelectSingleNode("KeyNo/text()", nsmgr).Value
                    protectCopyProgramObj.Lock = xmlNodeChild01.SelectSingleNode("Lock/text()", nsmgr).Value
                    OperationLevel.ProtectCopyProgramList.Add(protectCopyProgramObj)
                Next

                ' Reaching this point means every required OperationLevel value and every
                ' ProtectCopyProgram entry was read.
                Return True

            Catch ex As Exception
                ' The Catch only clears the local node, so control falls to End Function and the
                ' implicit result is False.
                xmlNode = Nothing
            End Try


        End Function

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-104 OfficeSetupを実現する-D01_SRC_V-CS_091
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="StorageInf">StorageInfをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV71.Device.AdminInfo.CStorageInf) As Boolean

            ' Each call parses its own document, and parse errors are raised before the Try block
            ' begins.
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                ' Without a Storage element, both the hard disk list and the RAM list are left as
                ' they were.
                If xmldoc.SelectSingleNode("//Storage") Is Nothing Then
                    Return False
                End If

                '****************************************************
                'パラメータYG設定処理
                '****************************************************
                Dim intCount As Integer = 0
                ' The hard disk list is replaced before any disk is read, so a Storage element
                ' with no HardDisk children still ends with an empty list.
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New DataObjectV71.Device.AdminInfo.Storage.CHardDiskList

                Dim xmlNodelist As XmlNodeList = xmldoc.SelectNodes("//Storage/HardDiskList/HardDisk")
                Dim xmlNodeChildS1 As XmlNode
                Dim harddiskObj As DataObjectV71.Device.AdminInfo.Storage.CHardDisk

                For Each xmlNodeChildS1 In xmlNodelist

                    'Set Node For Press
                    harddiskObj = New DataObjectV71.Device.AdminInfo.Storage.CHardDisk
                    ' Although these queries are called on the current HardDisk node, their paths
                    ' begin with //, so each SelectNodes searches the whole document and
                    ' Item(intCount) picks the match at the loop's position. With two disks, the
                    ' second pass (intCount = 1) takes the second Name, Size and Used text nodes
                    ' in document order. If there are fewer text nodes than disks, Item returns
                    ' Nothing and Value throws, ending the function with False.
                    harddiskObj.Name = xmlNodeChildS1.SelectNodes("//HardDisk/Name/text()", nsmgr).Item(intCount).Value
                    harddiskObj.Size = xmlNodeChildS1.SelectNodes("//HardDisk/Size/text()", nsmgr).Item(intCount).Value
                    harddiskObj.Used = xmlNodeChildS1.SelectNodes("//HardDisk/Used/text()", nsmgr).Item(intCount).Value
                    StorageInf.HardDiskList.Add(harddiskObj)
                    intCount += 1
                Next


                ' The counter is reset so that the RAM pass indexes its own matches from zero.
                intCount = 0
                ' RAM entries go into StorageInf.Storage.RamList, a different member path from
                ' StorageInf.HardDiskList above.
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DataObjectV71.Device.AdminInfo.Storage.CRamList

                xmlNodelist = xmldoc.SelectNodes("//Storage/RamList/Ram")
                Dim xmlNodeChildS2 As XmlNode
                Dim ramObj As DataObjectV71.Device.AdminInfo.Storage.CRam

                For Each xmlNodeChildS2 In xmlNodelist

                    'Set Node For Press
                    ramObj = New DataObjectV71.Device.AdminInfo.Storage.CRam
                    ' Ram//Size matches a Size element at any depth below a Ram, so every such
                    ' element in the document counts toward the index that intCount selects from.
                    ramObj.Size = xmlNodeChildS2.SelectNodes("//RamList/Ram//Size/text()", nsmgr).Item(intCount).Value
                    ramObj.StorageType = xmlNodeChildS2.SelectNodes("//RamList/Ram//StorageType/text()", nsmgr).Item(intCount).Value
                    ramObj.Used = xmlNodeChildS2.SelectNodes("//RamList/Ram//Used/text()", nsmgr).Item(intCount).Value
                    StorageInf.Storage.RamList.Add(ramObj)
                    intCount += 1
                Next
                ' An exception skips this line, and the empty Catch then lets control reach End
                ' Function, which gives False; disks added before the failure remain in the list.
                Return True

            Catch ex As Exception
            End Try

        End Function

        ''' <summary>
        ''' 3-06-03　DeviceStatus取得　D01_SRC_V-CS_143
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="StatusInfo">DeviceStatusをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As DataObjectV71.Device.AdminInfo.CDeviceStatusInfo) As Boolean

            ' No Try surrounds this function, so malformed XML or any missing required element
            ' throws to the caller, and True is the only value it returns.
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            '1.XML形式のレスポンスメッセージに、プリンタ状態を表すPrinterStatusがあれば、状態あり(有効値が設定されている)を設定する
            Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//PrinterStatus")
            ' Status and Detail are required, and a missing one throws NullReferenceException. The
            ' PrinterStatus node found just above is not consulted; these reads query the document
            ' directly.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNsmgr).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNsmgr).Value

            '2.XML形式のレスポンスメッセージに、スキャナ状態を表すScannerStatusがあれば、状態あり(有効値が設定されている)を設定する
            xmlNode = xmlDoc.SelectSingleNode("//ScannerStatus")
            ' ScannerStatus Status and Detail are required in the same way.
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNsmgr).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNsmgr).Value

            '3.XML形式のレスポンスメッセージに、システム状態を表すSystemStatusがあれば、状態あり(有効値が設定されている)を設定する
            xmlNode = xmlDoc.SelectSingleNode("//SystemStatus")
            ' All six SystemStatus fields are required; the first one missing stops the function
            ' with an exception, and the fields before it have already been written.
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNsmgr).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNsmgr).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNsmgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNsmgr).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNsmgr).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNsmgr).Value
            '4.XML形式のレスポンスメッセージに、電源状態を表すPowerStatusがあれば、状態あり(有効値が設定されている)を設定する
            xmlNode = xmlDoc.SelectSingleNode("//PowerStatus")
            ' All four PowerStatus fields are required in the same way.
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNsmgr).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNsmgr).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNsmgr).Value
            StatusInfo.PowerStatus.SuperWarp = xmlDoc.SelectSingleNode("//PowerStatus/SuperWarp/text()", xmlNsmgr).Value
            '5.XML形式のレスポンスメッセージに、一時救護稼働中を示すTemporaryRescueがあれば、状態あり(有効値が設定されている)を設定する
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue")
            'V40(T-005-133) 2012/8/8 ADD START (NextCS)
            'カセットフィーダー増設時の一時救護
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1") IsNot Nothing Then
                ' Each TemporaryRescue item is optional: the element is tested first, and then its
                ' text() node is read. An item element that is present but empty passes the test
                ' yet has no text node, so reading Value throws.
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNsmgr).Value
            End If
            'ペーパーフィニッシャー減設時の一時救護
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNsmgr).Value
            End If
            ' Tray3, Tray4 and Lct follow the same pattern of testing for the element and then
            ' reading its text.
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Lct") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNsmgr).Value
            End If

            'CarePoint ADD START
            If xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh") IsNot Nothing Then
                ' IrEdh is handled with the same test-then-read pattern.
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNsmgr).Value
            End If
            'CarePoint ADD END

            If xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray") IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNsmgr).Value
            End If

            ' Items absent from the message keep whatever value the object already had, so an
            ' object reused across calls can still hold item states from an earlier message.
            If xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit") IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Adf") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray") IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Punch") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder") IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Folder") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Fax") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Network") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNsmgr).Value
            End If
            If xmlDoc.SelectSingleNode("//TemporaryRescue/Usb") IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNsmgr).Value
            End If
            'V40(T-005-133) 2012/8/8 ADD END (NextCS)
            Return True

        End Function

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-114 OfficeSetupを実現する-D01_SRC_V-CS_094
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="Alert">Alertをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DataObjectV71.Device.AdminSetting.Permanent.CAlert) As Boolean

            ' As in the other setters, parse errors are raised to the caller before the Try block
            ' begins.
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                ' Without an Alert element, False is returned and the object is not touched.
                If xmldoc.SelectSingleNode("//Alert") Is Nothing Then
                    Return False
                End If

                ' Every Alert field, including the ten ReportItem flags, is required. The first
                ' missing one throws, the empty Catch swallows the exception, and End Function
                ' yields False, with the earlier fields already updated.
                Alert.Enable = xmldoc.SelectSingleNode("//Alert/Enable/text()", nsmgr).Value
                Alert.ReportAddress = xmldoc.SelectSingleNode("//Alert/ReportAddress/text()", nsmgr).Value
                Alert.ReportTime = xmldoc.SelectSingleNode("//Alert/ReportTime/text()", nsmgr).Value

                ' These lines write into the ReportItem object already held by Alert; this
                ' function does not create one.
                Alert.ReportItem.Jam = xmldoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", nsmgr).Value
                Alert.ReportItem.JobDone = xmldoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", nsmgr).Value
                Alert.ReportItem.Maintenance = xmldoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", nsmgr).Value
                Alert.ReportItem.NoPaper = xmldoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", nsmgr).Value
                Alert.ReportItem.NoStaple = xmldoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", nsmgr).Value
                Alert.ReportItem.NoToner = xmldoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", nsmgr).Value
                Alert.ReportItem.OutputFull = xmldoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", nsmgr).Value
                Alert.ReportItem.PunchDustFull = xmldoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", nsmgr).Value
                Alert.ReportItem.ServiceCall = xmldoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", nsmgr).Value
                Alert.ReportItem.UnCompletedJob = xmldoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", nsmgr).Value
                ' True is returned only when all thirteen values were read.
                Return True

            Catch ex As Exception
            End Try

        End Function

        ''' <summary>
        ''' パラメータ解析処理 (5-11-02)
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="CopyConfiguration">CopyConfigurationをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As DataObjectV71.Device.Address.CCopyConfiguration) As Boolean
            ' The document is parsed before Try, so malformed XML still throws here even though
            ' read failures below return False.
            Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlCopyProgramNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//CopyProgramInfo")
            Try
                ' Both values are required and come from the first CopyProgramInfo found anywhere
                ' in the message. If only Support is missing, MaxValue has already been written
                ' when False is returned.
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        'BT 006 (CS-BT-006-003) Powerパラメータ追加 2007/01/29 --- START

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-97 OfficeSetupを実現する-D01_SRC_V-CS_085
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="Power">Powerをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DataObjectV71.Device.AdminSetting.Permanent.CPower) As Boolean

            'BT 006 起動時間修正パラメータ追加 2007/02/02 --- START
            ' Serialize==Deserialize

            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            ' There is no Try anywhere in this function, so every failure, from parsing through
            ' deserialization, reaches the caller as an exception.
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the first Power element is used. When there is none, xmlNode is Nothing and
            ' reading its OuterXml throws NullReferenceException.
            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Power")

            ' XmlSerializer rebuilds a CPower from the element through its public members and
            ' serialization attributes. If the element does not match the root that the serializer
            ' expects for CPower, Deserialize throws InvalidOperationException.
            Dim p As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV71.Device.AdminSetting.Permanent.CPower))

            ' The element's outer XML is re-read on its own through a StringReader, so only this
            ' element and its descendants reach the serializer.
            Dim ret As Object = p.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))

            If Not ret Is Nothing Then
                ' Because Power is ByRef, the caller's variable now refers to the deserialized
                ' object instead of having its fields updated; the object it referred to before is
                ' not modified.
                Power = ret
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-100 OfficeSetupを実現する-D01_SRC_V-CS_088
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="WeeklyTimer">WeeklyTimerをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Enable, the five LunchTime values and OverTime.Enable are required and are read
            ' before the Try block, so a missing one throws to the caller instead of returning
            ' False.
            WeeklyTimer.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value


            '3-06-02　Weekly Timer設定取得実行　step05（2）
            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            ' OffPowerMode is optional and uses InnerText, so an empty element writes an empty
            ' string.
            If Not xmlNode Is Nothing Then
                WeeklyTimer.OffPowerMode = xmlNode.InnerText
            End If
            WeeklyTimer.LunchTime.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value
            WeeklyTimer.OverTime.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value

            ' Password is optional and read the same way, via InnerText, as OffPowerMode.
            xmlNode = xmldoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If Not xmlNode Is Nothing Then
                WeeklyTimer.OverTime.Password = xmlNode.InnerText
            End If

            Try

                '****************************************************
                'パラメータYG設定処理
                '****************************************************
                Dim xmlNodelist As XmlNodeList = xmldoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                ' The setting list is replaced here, so earlier entries are dropped even when the
                ' message has no WeeklyTimerSetting elements.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Dim xmlNodeChildD As XmlNode
                Dim weeklytimerSettingObj As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                For Each xmlNodeChildD In xmlNodelist

                    '3-06-02　Weekly Timer設定取得実行　step05（2）
                    xmlNode = xmlNodeChildD

                    'Set Node For Press
                    weeklytimerSettingObj = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    weeklytimerSettingObj.Enable = isNullStr(xmlNodeChildD.SelectSingleNode("Enable/text()"))
                    weeklytimerSettingObj.Week = isNullStr(xmlNodeChildD.SelectSingleNode("Week/text()"))
                    weeklytimerSettingObj.OnTime.Hour = isNullStr(xmlNodeChildD.SelectSingleNode("OnTime/Hour/text()"))
                    weeklytimerSettingObj.OnTime.Minute = isNullStr(xmlNodeChildD.SelectSingleNode("OnTime/Minute/text()"))
                    weeklytimerSettingObj.OffTime.Hour = isNullStr(xmlNodeChildD.SelectSingleNode("OffTime/Hour/text()"))
                    weeklytimerSettingObj.OffTime.Minute = isNullStr(xmlNodeChildD.SelectSingleNode("OffTime/Minute/text()"))
                    ' The list receives the value returned by Copy rather than
                    ' weeklytimerSettingObj itself.
                    WeeklyTimer.WeeklyTimerSettingList.Add(weeklytimerSettingObj.Copy)
                Next

                ' CS-06 学習時間機能追加 2017/09/19 INS Start
                Dim xmlNodeLearning As Xml.XmlNode = xmldoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)

                ' A missing or empty LearningSetting Enable sets IsEnable to False instead of
                ' writing Enable. When the element has text, only Enable is written here.
                If xmlNodeLearning Is Nothing Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = xmlNodeLearning.Value
                End If

                xmlNodeLearning = xmldoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
                If xmlNodeLearning Is Nothing Then
                    ' AutoAdjustmentLevel falls back to "1" when its element is absent or empty.
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = xmlNodeLearning.Value
                End If

                ' This path starts with //LearningSetting rather than //WeeklyTimer, so it
                ' collects LearningTimer elements under any LearningSetting element in the
                ' message.
                xmlNodelist = xmldoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                ' As with the weekly settings, the learning timer list is replaced, and zero
                ' matches leave it empty.
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection
                Dim learningTimerObj As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLearningTimer
                Dim learningTimerObjNd As XmlNode
                learningTimerObj = Nothing
                For Each xmlNodeChildD In xmlNodelist
                    ''memory XPath start
                    xmlNode = xmlNodeChildD
                    learningTimerObj = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    learningTimerObjNd = xmlNodeChildD.SelectSingleNode("Week/text()", nsmgr)
                    If learningTimerObjNd Is Nothing Then
                        learningTimerObj.Week = "Sun"
                    Else
                        learningTimerObj.Week = learningTimerObjNd.Value
                    End If

                    ' The OnTime hour defaults to "0" by the same rule.
                    learningTimerObjNd = xmlNodeChildD.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                    If learningTimerObjNd Is Nothing Then
                        learningTimerObj.OnTime.Hour = "0"
                    Else
                        learningTimerObj.OnTime.Hour = learningTimerObjNd.Value
                    End If

                    ' OnTime Minute defaults to "0" when absent or empty, just as the hour does.
                    learningTimerObjNd = xmlNodeChildD.SelectSingleNode("OnTime/Minute/text()", nsmgr)
                    If learningTimerObjNd Is Nothing Then
                        learningTimerObj.OnTime.Minute = "0"
                    Else
                        learningTimerObj.OnTime.Minute = learningTimerObjNd.Value
                    End If

                    ' The OffTime fields follow the same default rule.
                    learningTimerObjNd = xmlNodeChildD.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                    If learningTimerObjNd Is Nothing Then
                        learningTimerObj.OffTime.Hour = "0"
                    Else
                        learningTimerObj.OffTime.Hour = learningTimerObjNd.Value
                    End If

                    learningTimerObjNd = xmlNodeChildD.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                    If learningTimerObjNd Is Nothing Then
                        learningTimerObj.OffTime.Minute = "0"
                    Else
                        learningTimerObj.OffTime.Minute = learningTimerObjNd.Value
                    End If

                    ' As with the weekly settings, the list receives what Copy returns.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(learningTimerObj.Copy)
                Next
                ' CS-06 学習時間機能追加 2017/09/19 INS End
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                ' The Catch covers only the setting list and LearningSetting part, so everything
                ' written before the failure stays in WeeklyTimer.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 3-02-02　OfficeSetupの実現-70 OfficeSetupを実現する-D01_SRC_V-CS_072
        ''' </summary>
        ''' <param name="xmlMessage">XML メッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="WorkingDaySetting">WorkingDaySettingをセットする</param>
        ''' <history>
        ''' [DOC_CAP01535]Memory比較分析の為XPath時間分析
        ''' </history>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DataObjectV71.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean

            ' The first Year and Month found anywhere in the message are shared by every
            ' WorkingDay built below.
            Dim xmldoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Dim xmlNodelist As XmlNodeList
            Dim xmlNodeChild As XmlNode
            Dim WorkingDayObj As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            Dim YEAR As String = ""
            Dim MONTH As String = ""
            xmldoc.LoadXml(xmlMessage)
            'Name space manager
            Dim nsmgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Year")
            ' Year and Month are required and read before Try, so a missing or empty one throws
            ' NullReferenceException to the caller.
            YEAR = xmldoc.SelectSingleNode("//Year/text()").Value

            xmlNode = xmldoc.SelectSingleNode("//Month")
            MONTH = xmldoc.SelectSingleNode("//Month/text()").Value


            Try

                '****************************************************
                'パラメータYG設定処理
                '****************************************************
                Dim IntLoop As Integer = 0

                ' WorkingDay elements are taken from any WorkingDaySettingList in the document.
                xmlNodelist = xmldoc.SelectNodes("//WorkingDaySettingList/WorkingDay")

                For Each xmlNodeChild In xmlNodelist

                    'Set Node For Press
                    WorkingDayObj = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    ' Every WorkingDay receives the same Year and Month strings.
                    WorkingDayObj.Year = YEAR
                    WorkingDayObj.Month = MONTH
                    ' As in SetStorageInf, these // paths search the whole document, and IntLoop
                    ' picks the nth Enable and Day text. With three WorkingDay elements, the third
                    ' pass (IntLoop = 2) takes the third of each; if there are fewer text nodes,
                    ' Item returns Nothing and the function returns False.
                    WorkingDayObj.Enable = xmlNodeChild.SelectNodes("//WorkingDay/Enable/text()").Item(IntLoop).Value
                    WorkingDayObj.Day = xmlNodeChild.SelectNodes("//WorkingDay/Day/text()").Item(IntLoop).Value
                    ' The list is not cleared first, so entries are appended to whatever
                    ' WorkingDaySettingList already holds, and two calls with the same message
                    ' double its contents.
                    WorkingDaySetting.WorkingDaySettingList.Add(WorkingDayObj.Copy)

                    IntLoop += 1
                Next

                Return True
            Catch ex As Exception
                ' Entries appended before the failure stay in the list when False is returned.
                Return False
            End Try

        End Function
    End Class
End Namespace
