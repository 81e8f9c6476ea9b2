' Fills device data objects from XML message strings. Each shared function parses its own copy of
' the message into an XmlDocument, finds one section such as System, DateTime, Storage or Alert
' with an XPath search anywhere in the document, and copies the text of known child elements into
' the object the caller passes ByRef. Loading always happens before any Try, so malformed XML
' raises XmlException to the caller. Most functions catch lookup failures and return False, and
' fields assigned before the failure keep their new values. Repeated elements become new
' collections that replace the caller's list. The functions share no state and may run in any
' order on one message.
Imports System.Xml
Imports KqClass = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Builds a new list from every OpenapiApplicationEntry element and assigns it to the
        ''' caller's variable, returning True. Because the variable is replaced before the loop
        ''' starts, a failure partway through leaves the caller holding a list with only the entries
        ''' added before the failure, and the function returns False.
        ''' </summary>
        Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef OpenapiApplicationEntryList As KqClass.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNodeList
            Dim openapiApplicationEntry As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
            Dim index As Integer
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            ' Setting XmlResolver to Nothing stops LoadXml from fetching external resources, such
            ' as DTDs or entities, that the message names.
            doc.XmlResolver = Nothing
            index = 0

            Call doc.LoadXml(xmlMessage)
            ' The manager maps the prefix m to the caller's namespace. The paths in this function
            ' are written without that prefix, so they match elements by plain name in no
            ' namespace.
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            nodes = doc.SelectNodes("//OpenapiApplicationEntry")
            Try
                nodes = doc.SelectNodes("//OpenapiApplicationEntry")
                If nodes Is Nothing Then
                    Return False
                End If
                ' The list is created before iterating, so a message with zero entries yields an
                ' empty list and True.
                OpenapiApplicationEntryList = New KqClass.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntryList()
                For Each subnode As XmlNode In nodes
                    'OpenapiApplicationEntry
                    openapiApplicationEntry = New KqClass.Device.AdminSetting.Permanent.Parameter.COpenapiApplicationEntry
                    ' The absolute path returns every Index text in the whole document, not just
                    ' this entry's, and Item(index) picks the one at the loop's position. With two
                    ' entries, the first pass reads item 0 and the second reads item 1. If there
                    ' are fewer Index texts than entries, Item returns Nothing, .Value throws, and
                    ' the function returns False.
                    openapiApplicationEntry.Index = subnode.SelectNodes("//OpenapiApplicationEntry/Index/text()", nsmgr).Item(index).Value
                    ' Name is paired with the entry through the same position counter, so an
                    ' entry's Index and Name are the index-th texts of their two paths.
                    openapiApplicationEntry.Name = subnode.SelectNodes("//OpenapiApplicationEntry/Name/text()", nsmgr).Item(index).Value
                    OpenapiApplicationEntryList.Add(openapiApplicationEntry)
                    ' The counter has to advance once per entry so that the next pass reads the
                    ' next Index and Name.
                    index = index + 1
                Next
                Return True
            Catch ex As Exception
                ' The exception is discarded, so callers learn of a failure only through the False
                ' result.
                nodes = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Copies KeyMode and the DeviceNameAddrSetting Address and Name into the caller's existing
        ''' object. Each of the three is optional and stays unchanged when its text is absent.
        ''' Returns False when no System element exists or when an exception occurs, for example
        ''' when the passed object is Nothing.
        ''' </summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef SystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean

            Dim doc As XmlDocument
            Dim nodes As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            nodes = doc.SelectSingleNode("//System")
            Try
                nodes = doc.SelectSingleNode("//System")
                If nodes Is Nothing Then
                    Return False
                End If

                ' A text() step finds nothing for an absent element and also for an empty one, so
                ' this guard skips both cases.
                nodes = doc.SelectSingleNode("//System/KeyMode/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If nodes IsNot Nothing Then
                    ' DeviceNameAddrSetting must already exist on the caller's object. If it is
                    ' Nothing, this assignment throws and the function returns False, with KeyMode
                    ' possibly already written.
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = nodes.Value
                End If

                Return True

            Catch ex As Exception
                nodes = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Copies the storage and client options of the UbiquitousPrint section into the caller's
        ''' object, each only when its text is present. It then rebuilds the group's machine list
        ''' from the Machine elements. Returns True once the list is built, even an empty one. A
        ''' missing UbiquitousPrint element or any exception returns False.
        ''' </summary>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, _
                                                 ByVal MessageNamespace As String, _
                                                 ByRef UbiquitousPrintSetting As KqClass.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager
            Dim machineSetting As KqClass.Device.AdminSetting.Permanent.Parameter.CMachineSetting

            doc = New XmlDocument
            doc.XmlResolver = Nothing

            Call doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            'UbiquitousPrint情報
            node = doc.SelectSingleNode("//UbiquitousPrint")
            Try
                node = doc.SelectSingleNode("//UbiquitousPrint")
                If node Is Nothing Then
                    Return False
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = node.Value
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = node.Value
                End If

                ' DocDeleteTime.Time and DocDeleteTime.AnyValue are read independently, so a
                ' message may supply either one, both or neither.
                node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = node.Value
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = node.Value
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = node.Value
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = node.Value
                End If

                node = doc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If node IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = node.Value
                End If

                ' The previous machine list is discarded before parsing, so machines from an
                ' earlier call never mix with this message's machines. If a Machine fails partway,
                ' the new list keeps the machines added before it.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New KqClass.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection()
                '同一操作グループ
                nodes = doc.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")
                ' With no Machine elements the loop body never runs and the list stays empty,
                ' which still counts as success.
                If nodes IsNot Nothing Then
                    For Each subnode As XmlNode In nodes

                        machineSetting = New KqClass.Device.AdminSetting.Permanent.Parameter.CMachineSetting
                        ' The Index is read from this Machine's own element. A Machine without one
                        ' keeps its Index unset.
                        node = subnode.SelectSingleNode("Index/text()", nsmgr)
                        If node IsNot Nothing Then
                            machineSetting.Index = node.Value
                        End If

                        ' ".//Address" matches an Address at any depth under this Machine.
                        node = subnode.SelectSingleNode(".//Address/text()", nsmgr)
                        If node IsNot Nothing Then
                            machineSetting.Address = node.Value
                        End If

                        ' Every Machine element produces an entry, including one with neither an
                        ' Index nor an Address.
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(machineSetting)
                    Next
                End If

                Return True

            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Copies the date, time, second time zone and summer time values of the DateTime section
        ''' into the caller's CDateTimeSetting, which arrives under the parameter name
        ''' SystemPermanentSetting. Every field is optional, and an absent or empty element leaves
        ''' the existing value alone. Returns False when no DateTime element exists or an exception
        ''' occurs, for example when ComDateTime, TimeZone2 or SummerTime is Nothing on the passed
        ''' object.
        ''' </summary>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef SystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            '日付時刻の設定用設定情報
            nodes = doc.SelectSingleNode("//DateTime")
            Try
                nodes = doc.SelectSingleNode("//DateTime")
                If nodes Is Nothing Then
                    Return False
                End If

                ' Because the paths start with //DateTime, the first matching element in document
                ' order supplies each value if the message holds more than one DateTime.
                nodes = doc.SelectSingleNode("//DateTime/Time/Year/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/Month/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/Day/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = nodes.Value
                End If

                ' The TimeZone2 values sit under Time and are written into ComDateTime.TimeZone2,
                ' beside the plain clock fields.
                nodes = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = nodes.Value
                End If

                ' SummerTime is a sibling of Time under DateTime rather than a child of it, and it
                ' fills a separate SummerTime object.
                nodes = doc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = nodes.Value
                End If

                nodes = doc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If nodes IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = nodes.Value
                End If
                Return True

            Catch ex As Exception
                nodes = Nothing
            End Try
            Return False
        End Function

#Region "CMessageUtility_Japanese_GetOperationLevel"
        ''' <summary>操作レベル情報設定</summary>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef OperationLevel As KqClass.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            ' Copies the lock and permission flags of the OperationLevel section, then rebuilds
            ' the ProtectCopyProgram list. Returns False when the section is missing or any
            ' required value fails, keeping whatever was assigned before the failure.
            Dim doc As XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager
            Dim protectCopyProgram As KqClass.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            '操作レベル情報
            node = doc.SelectSingleNode("//OperationLevel")
            Try
                node = doc.SelectSingleNode("//OperationLevel")
                If node Is Nothing Then
                    Return False
                End If

                ' Fields read as SelectSingleNode(...).Value are required: a missing or empty
                ' element returns Nothing, .Value throws, and control reaches the Catch. Only
                ' FromAddressLock2 and ChangeSynchronizedTrack are guarded and may be absent.
                OperationLevel.AddressLock = doc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsmgr).Value
                OperationLevel.DeleteJobLock = doc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsmgr).Value
                'Mix項目 DirectEditAddressLock2 のm_strDirectEditAddressLockへの格納実装 2012/05/14
                OperationLevel.DirectEditAddressLock2 = doc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", nsmgr).Value
                '↑Version43項目追加
                node = doc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nsmgr)
                If node IsNot Nothing Then
                    OperationLevel.FromAddressLock2 = node.Value
                End If
                OperationLevel.MagnificationLock = doc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsmgr).Value
                OperationLevel.OverlayLock = doc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsmgr).Value
                OperationLevel.PriorityJobChangeLock = doc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsmgr).Value
                OperationLevel.AuthDataRegisterLock = doc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nsmgr).Value
                OperationLevel.ProgramFunctionByUser = doc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", nsmgr).Value
                '2010/03/16　追加 ここから
                node = doc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", nsmgr)
                If node IsNot Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = node.Value
                End If
                '2010/03/16　追加 ここまで

                'プロテクトコピープログラムリスト情報
                nodes = doc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                ' The program list is replaced with an empty collection before the loop. A message
                ' without ProtectCopyProgram entries therefore clears any earlier entries and
                ' still returns True.
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New KqClass.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection()
                For Each subnode As XmlNode In nodes

                    protectCopyProgram = New KqClass.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                    ' KeyNo and Lock use paths relative to the current ProtectCopyProgram, so each
                    ' entry reads only its own children. Both are required. A missing one ends the
                    ' parse with False after the earlier entries have already been added.
                    protectCopyProgram.KeyNo = subnode.SelectSingleNode("KeyNo/text()", nsmgr).Value
                    protectCopyProgram.Lock = subnode.SelectSingleNode("Lock/text()", nsmgr).Value
                    OperationLevel.ProtectCopyProgramList.Add(protectCopyProgram)
                Next
                Return True

            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function
#End Region

        ''' <summary>
        ''' Rebuilds both the hard disk list and the RAM list from the Storage section, replacing
        ''' the caller's collections. Returns False when no Storage element exists or any positional
        ''' lookup fails.
        ''' </summary>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef StorageInf As KqClass.Device.AdminInfo.CStorageInf) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager
            Dim index As Integer
            Dim hardDisk As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CHardDisk
            Dim ram As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CRam

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            Try
                'HardList-Disk情報設定
                node = doc.SelectSingleNode("//Storage")
                If node Is Nothing Then
                    Return False
                End If
                index = 0
                ' HardDiskList belongs directly to StorageInf, while RamList belongs to
                ' StorageInf.Storage. Both StorageInf and its Storage object must exist before the
                ' call, or the assignment throws and the function returns False.
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CHardDiskList()
                nodes = doc.SelectNodes("//Storage/HardDiskList/HardDisk")
                For Each subnode As XmlNode In nodes
                    hardDisk = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CHardDisk
                    ' As with the OpenAPI entries, each value is taken by position from all
                    ' matching texts in the document. For the second HardDisk, index 1 selects the
                    ' second Name, Size and Used texts. When a list runs out, Item returns Nothing
                    ' and .Value throws, giving False.
                    hardDisk.Name = subnode.SelectNodes("//HardDisk/Name/text()", nsmgr).Item(index).Value
                    hardDisk.Size = subnode.SelectNodes("//HardDisk/Size/text()", nsmgr).Item(index).Value
                    hardDisk.Used = subnode.SelectNodes("//HardDisk/Used/text()", nsmgr).Item(index).Value
                    StorageInf.HardDiskList.Add(hardDisk)
                    index = index + 1
                Next
                ' The counter restarts at zero because the RAM paths index node lists of their
                ' own, separate from the hard disk lists.
                index = 0
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CRamList()

                '//Storage/RamList/Ram情報設定
                nodes = doc.SelectNodes("//Storage/RamList/Ram")
                For Each subnode As XmlNode In nodes
                    ram = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Storage.CRam
                    ' The double slash between Ram and Size matches a Size at any depth below a
                    ' Ram. Item(index) picks the index-th such text in document order, so Size,
                    ' StorageType and Used are paired with each Ram by position.
                    ram.Size = subnode.SelectNodes("//RamList/Ram//Size/text()", nsmgr).Item(index).Value
                    ram.StorageType = subnode.SelectNodes("//RamList/Ram//StorageType/text()", nsmgr).Item(index).Value
                    ram.Used = subnode.SelectNodes("//RamList/Ram//Used/text()", nsmgr).Item(index).Value
                    StorageInf.Storage.RamList.Add(ram)
                    index = index + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Fills the printer, scanner, system and power status from required elements, then fills
        ''' the TemporaryRescue fields only for elements that exist. There is no Try: a missing
        ''' required element makes .Value throw NullReferenceException straight to the caller, and
        ''' the only value ever returned is True.
        ''' </summary>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef StatusInfo As KqClass.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            Dim doc As XmlDocument
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            'プリンター状態
            node = doc.SelectSingleNode("//PrinterStatus")
            StatusInfo.PrinterStatus.State = doc.SelectSingleNode("//PrinterStatus/Status/text()", nsmgr).Value
            StatusInfo.PrinterStatus.Detail = doc.SelectSingleNode("//PrinterStatus/Detail/text()", nsmgr).Value
            'スキャナー状態
            node = doc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = doc.SelectSingleNode("//ScannerStatus/Status/text()", nsmgr).Value
            StatusInfo.ScannerStatus.Detail = doc.SelectSingleNode("//ScannerStatus/Detail/text()", nsmgr).Value
            'システム動作状態フラグ
            node = doc.SelectSingleNode("//SystemStatus")
            StatusInfo.SystemStatus.AdminMode = doc.SelectSingleNode("//SystemStatus/AdminMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.DeviceLock = doc.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsmgr).Value
            StatusInfo.SystemStatus.Interrupt = doc.SelectSingleNode("//SystemStatus/Interrupt/text()", nsmgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = doc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsmgr).Value
            StatusInfo.SystemStatus.ServiceMode = doc.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.TwainLock = doc.SelectSingleNode("//SystemStatus/TwainLock/text()", nsmgr).Value

            'システムの電源状態
            node = doc.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = doc.SelectSingleNode("//PowerStatus/SubPower/text()", nsmgr).Value
            StatusInfo.PowerStatus.Sleep = doc.SelectSingleNode("//PowerStatus/Sleep/text()", nsmgr).Value
            StatusInfo.PowerStatus.LowPower = doc.SelectSingleNode("//PowerStatus/LowPower/text()", nsmgr).Value

            'PJ28308
            'ノード存在チェック追加
            'トレイ
            node = doc.SelectSingleNode("//TemporaryRescue/Tray1")
            ' The check tests whether the element exists, not whether it has text. An empty Tray1
            ' element passes the check, but its text() lookup returns Nothing and .Value throws.
            ' The same holds for every TemporaryRescue item below.
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = doc.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Tray2")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = doc.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Tray3")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = doc.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Tray4")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = doc.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Lct")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = doc.SelectSingleNode("//TemporaryRescue/Lct/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = doc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = doc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = doc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Adf")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = doc.SelectSingleNode("//TemporaryRescue/Adf/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Hdd")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = doc.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = doc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Punch")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = doc.SelectSingleNode("//TemporaryRescue/Punch/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = doc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Folder")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = doc.SelectSingleNode("//TemporaryRescue/Folder/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Fax")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = doc.SelectSingleNode("//TemporaryRescue/Fax/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Network")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = doc.SelectSingleNode("//TemporaryRescue/Network/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Parallel")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = doc.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsmgr).Value
            End If
            node = doc.SelectSingleNode("//TemporaryRescue/Usb")
            If node IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = doc.SelectSingleNode("//TemporaryRescue/Usb/text()", nsmgr).Value
            End If

            ' Reached only when every required printer, scanner, system and power lookup has
            ' succeeded.
            Return True
        End Function

        ''' <summary>
        ''' Copies the alert switch, the report address and time, and each report item flag. Every
        ''' field is required, so the first missing or empty one throws inside the Try, and the
        ''' function returns False with the earlier fields already assigned.
        ''' </summary>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef Alert As KqClass.Device.AdminSetting.Permanent.CAlert) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            'PJNo.17381
            Try
                ' Without an Alert element, the function returns False before touching the
                ' caller's object.
                nodes = doc.SelectSingleNode("//Alert")
                If nodes Is Nothing Then
                    Return False
                End If


                Alert.Enable = doc.SelectSingleNode("//Alert/Enable/text()", nsmgr).Value
                Alert.ReportAddress = doc.SelectSingleNode("//Alert/ReportAddress/text()", nsmgr).Value
                Alert.ReportTime = doc.SelectSingleNode("//Alert/ReportTime/text()", nsmgr).Value
                Alert.ReportItem.Jam = doc.SelectSingleNode("//Alert/ReportItem/Jam/text()", nsmgr).Value
                Alert.ReportItem.JobDone = doc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", nsmgr).Value
                Alert.ReportItem.Maintenance = doc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", nsmgr).Value
                Alert.ReportItem.NoPaper = doc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", nsmgr).Value
                Alert.ReportItem.NoStaple = doc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", nsmgr).Value
                Alert.ReportItem.NoToner = doc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", nsmgr).Value
                Alert.ReportItem.OutputFull = doc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", nsmgr).Value
                Alert.ReportItem.PunchDustFull = doc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", nsmgr).Value
                Alert.ReportItem.ServiceCall = doc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", nsmgr).Value
                Alert.ReportItem.UnCompletedJob = doc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", nsmgr).Value
                Return True

            Catch ex As Exception
                nodes = Nothing
            End Try
            Return False

        End Function

        ''' <summary>
        ''' Reads MaxValue and Support from CopyProgramInfo into the caller's object. If either is
        ''' missing or empty, the result is False. When only Support is missing, MaxValue has
        ''' already been written.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef CopyConfiguration As KqClass.Device.Address.CCopyConfiguration) As Boolean
            Dim doc As XmlDocument
            Dim nodes As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)
            nodes = doc.SelectSingleNode("//CopyProgramInfo")
            Try
                CopyConfiguration.MaxValue = doc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
                CopyConfiguration.Support = doc.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value

                Return True
            Catch ex As Exception

                nodes = Nothing
                ' False is returned from inside the Catch, so every path through the Try ends in
                ' an explicit return.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deserializes the whole Power element with XmlSerializer and replaces the caller's CPower
        ''' with the new object, rather than updating individual fields as the other functions do.
        ''' </summary>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, _
                                     ByVal MessageNamespace As String, _
                                     ByRef Power As KqClass.Device.AdminSetting.Permanent.CPower) As Boolean
            Dim doc As XmlDocument
            Dim node As XmlNode
            Dim nsmgr As XmlNamespaceManager

            doc = New XmlDocument
            doc.XmlResolver = Nothing
            Call doc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(doc.NameTable)
            Call nsmgr.AddNamespace("m", MessageNamespace)

            ' There is no Try or null check. Without a Power element, node is Nothing, and reading
            ' OuterXml on the next lines throws to the caller.
            node = doc.SelectSingleNode("//Power")


            Dim tempObj As Object
            ' XmlSerializer requires the element's name and namespace to match the root that
            ' CPower maps to. A mismatch makes Deserialize throw InvalidOperationException, which
            ' also reaches the caller.
            Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(KqClass.Device.AdminSetting.Permanent.CPower))
            ' Only the Power element's own XML is given to the serializer, so the elements around
            ' it in the message play no part in building the object.
            tempObj = xmlSerializer.Deserialize(New System.IO.StringReader(node.OuterXml))

            If (tempObj IsNot Nothing) Then
                ' The caller's variable is rebound to the new object. Other references to the old
                ' CPower keep the old values.
                Power = CType(tempObj, KqClass.Device.AdminSetting.Permanent.CPower)
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
