' Parses XML messages from the device into the V62 settings, storage and status objects. Each Set
' function works the same way: it loads the message into an XmlDocument with external resolution
' turned off, reads text values by XPath and copies them into a ByRef target. It returns True once
' every value it needs has been read. The functions share no state and can be called in any order.
' Loading happens before any Try block, so malformed XML always reaches the caller as an
' exception; SetDeviceStatus and SetPowerSetting have no Try at all. Most targets are updated
' field by field, so a failure can leave the fields written before it changed.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO
Imports System.Security.Cryptography

Imports System.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.PluginInterface

Namespace Utility

Partial Public Class CMessageUtility

#Region "Ubiquitous Print"

    ''' <summary>
    ''' Ubiquitous Print設定格納関数
    ''' </summary>
    Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UbiquitousPrintSetting As DataObjectV62.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean

        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        Dim Machinesetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CMachineSetting
        Dim XmlNodeList As XmlNodeList

        ' With no resolver, DTD or external entity references in the message are not fetched while
        ' the document loads.
        xmldocument.XmlResolver = Nothing
        ' LoadXml is outside the Try below, so an XmlException from a malformed message goes
        ' straight to the caller instead of turning into False.
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)

        ' The m prefix is registered, but the element names in the XPath here carry no prefix, so
        ' they match only elements outside any namespace.
        mng.AddNamespace("m", MessageNamespace)
        Dim xmlnode As XmlNode
        xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint")

        Try
            ' If there is no UbiquitousPrint element anywhere in the message, the function returns
            ' False before touching the target.
            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint")
            If xmlnode Is Nothing Then
                Return False
            End If

            '// StorageFuncSetting //
            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
            ' Each scalar field is optional. A missing element leaves that property as it was, so
            ' the caller's object can mix new values with ones from an earlier message.
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.Enable = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = xmlnode.Value
            End If

            ' The Time and AnyValue values of DocDeleteTime are read independently; having one
            ' does not require the other.
            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = xmlnode.Value
            End If


            '// ClientFuncSetting //
            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.Enable = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.Protocol = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
            If xmlnode IsNot Nothing Then
                UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = xmlnode.Value
            End If

            ' The machine list is replaced before the Machine elements are read, so entries from
            ' earlier calls never carry over. A message with no Machine elements yields an empty
            ' collection, not Nothing.
            UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
            UbiquitousPrintSetting.GroupSetting.MachineSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection

            ' The path starts at the document root, and the list keeps document order. For
            ' example, two Machine elements give two entries, in the order they appear.
            XmlNodeList = xmldocument.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")

            If XmlNodeList IsNot Nothing Then
                For Each item As XmlNode In XmlNodeList


                    Machinesetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CMachineSetting

                    ' The Index is read from this Machine's own element. A Machine without one
                    ' keeps its Index unset.
                    xmlnode = item.SelectSingleNode("Index/text()", mng)
                    If Not xmlnode Is Nothing Then
                        Machinesetting.Index = xmlnode.Value
                    End If

                    ' Address is also read from this Machine's own element, with .// so the text
                    ' may sit at any depth below Machine. A missing Address leaves it unset.
                    xmlnode = item.SelectSingleNode(".//Address/text()", mng)
                    If Not xmlnode Is Nothing Then
                        Machinesetting.Address = xmlnode.Value
                    End If

                    ' Every Machine element adds one entry, even when it has neither Index nor
                    ' Address.
                    UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(Machinesetting)
                Next item
            End If
            Return True
        Catch ex As Exception
            ' Any exception leads to the False below. Fields and machines written before the
            ' failure keep their new values.
            xmlnode = Nothing
        End Try
        Return False

    End Function


#End Region

#Region "Date Time"

    ''' <summary>
    ''' Copies the date, the clock, the second time zone and the summer time values from the
    ''' DateTime element into the target. Every field is optional, so a partial message updates only
    ''' the fields it contains. Returns False if there is no DateTime element or if an assignment
    ''' throws.
    ''' </summary>
    Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef SystemPermanentSetting As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim xmlnode As XmlNode
        xmlnode = xmldocument.SelectSingleNode("//DateTime")
        Try
            ' This check runs before any field is read, so a message without DateTime leaves the
            ' target unchanged.
            xmlnode = xmldocument.SelectSingleNode("//DateTime")
            If xmlnode Is Nothing Then
                Return False
            End If

            ' SelectSingleNode returns the first match in document order, so if several DateTime
            ' elements exist, only the first one's values are used.
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/Year/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Year = xmlnode.Value
            End If
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/Month/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Month = xmlnode.Value
            End If
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/Day/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Day = xmlnode.Value
            End If
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/Hour/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Hour = xmlnode.Value
            End If
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/Minute/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.Minute = xmlnode.Value
            End If

            ' TimeZone2 is nested under Time. Its Enable, GmtDirection, Hour and Minute values are
            ' each copied as found, without any check across them.
            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlnode.Value
            End If

            ' SummerTime is a sibling of Time directly under DateTime, not a child of Time.
            xmlnode = xmldocument.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.SummerTime.Enable = xmlnode.Value
            End If

            xmlnode = xmldocument.SelectSingleNode("//DateTime/SummerTime/Value/text()")
            If Not xmlnode Is Nothing Then
                SystemPermanentSetting.SummerTime.Value = xmlnode.Value
            End If
            Return True
        Catch ex As Exception
            xmlnode = Nothing
        End Try
        Return False
    End Function

#End Region

#Region "OperationLevel"

    ''' <summary>
    ''' User Limitationを取得するためのSystem.Deviceから送られる文字列をパース
    ''' </summary>
    Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String,
                                                    ByVal MessageNamespace As String,
                                                    ByRef OperationLevel As DataObjectV62.Device.AdminSetting.Permanent.COperationLevel) As Boolean
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode
        xmlNode = xmldocument.SelectSingleNode("//OperationLevel")
        Try
            ' If there is no OperationLevel element, the function returns False and nothing is
            ' overwritten.
            xmlNode = xmldocument.SelectSingleNode("//OperationLevel")

            If xmlNode Is Nothing Then
                Return False
            End If

            ' These eight lock values are required. If one is missing, SelectSingleNode returns
            ' Nothing and .Value throws, which leads to False. The assignments run top to bottom,
            ' so the values before the missing one are already overwritten.
            OperationLevel.AddressLock = xmldocument.SelectSingleNode("//OperationLevel/AddressLock/text()", mng).Value
            OperationLevel.DeleteJobLock = xmldocument.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", mng).Value
            OperationLevel.DirectEditAddressLock2 = xmldocument.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", mng).Value

            ' FromAddressLock2 and ChangeSynchronizedTrack are the only optional values here; each
            ' is copied only when present.
            xmlNode = xmldocument.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", mng)
            If xmlNode IsNot Nothing Then
                OperationLevel.FromAddressLock2 = xmlNode.Value
            End If

            OperationLevel.MagnificationLock = xmldocument.SelectSingleNode("//OperationLevel/MagnificationLock/text()", mng).Value
            OperationLevel.OverlayLock = xmldocument.SelectSingleNode("//OperationLevel/OverlayLock/text()", mng).Value
            OperationLevel.PriorityJobChangeLock = xmldocument.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", mng).Value
            OperationLevel.AuthDataRegisterLock = xmldocument.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", mng).Value
            OperationLevel.ProgramFunctionByUser = xmldocument.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", mng).Value

            xmlNode = xmldocument.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", mng)
            If xmlNode IsNot Nothing Then
                OperationLevel.ChangeSynchronizedTrack = xmlNode.Value
            End If


            ' Copy Program 
            Dim ProtectCopyProgramList As XmlNodeList = xmldocument.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
            Dim ProtectCopy As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

            ' The collection is reset only after all the required values above have succeeded. If
            ' an earlier value fails, the caller's old ProtectCopyProgramList stays as it was.
            OperationLevel.ProtectCopyProgramList = Nothing
            OperationLevel.ProtectCopyProgramList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection

            ' Each ProtectCopyProgram needs both KeyNo and Lock text. If either is missing, the
            ' loop stops with an exception and the collection keeps the entries added so far; the
            ' function returns False.
            For Each item As XmlNode In ProtectCopyProgramList
                ProtectCopy = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                ' These paths are relative to item.
                ProtectCopy.KeyNo = item.SelectSingleNode("KeyNo/text()", mng).Value
                ProtectCopy.Lock = item.SelectSingleNode("Lock/text()", mng).Value
                OperationLevel.ProtectCopyProgramList.Add(ProtectCopy)
            Next item

            Return True
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        Return False
    End Function

#End Region

#Region "STORAGE INFO"
    ''' <summary>
    ''' システムからTCP->USERで送られる文字列をパースする
    ''' </summary>
    Public Shared Function SetStorageInf(ByVal xmlMessage As String,
                                         ByVal MessageNamespace As String,
                                         ByRef StorageInf As DataObjectV62.Device.AdminInfo.CStorageInf) As Boolean
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Try
            ' If there is no Storage element, the function returns False before either list is
            ' replaced.
            Dim xmlNode As XmlNode = xmldocument.SelectSingleNode("//Storage")

            If xmlNode Is Nothing Then
                Return False
            End If

            Dim hardDiskItem As DataObjectV62.Device.AdminInfo.Storage.CHardDisk
            Dim ramItem As DataObjectV62.Device.AdminInfo.Storage.CRam

            ' count holds the position of the current HardDisk among all HardDisk elements, and is
            ' used to pick the matching value from document-wide lists.
            Dim count As Integer = 0
            Dim hardDiskList As XmlNodeList

            '**** Hard Disk ****'
            StorageInf.HardDiskList = Nothing
            ' HardDiskList sits directly on StorageInf, while RamList sits under
            ' StorageInf.Storage. Both are replaced with empty lists before they are filled.
            StorageInf.HardDiskList = New DataObjectV62.Device.AdminInfo.Storage.CHardDiskList

            hardDiskList = xmldocument.SelectNodes("//Storage/HardDiskList/HardDisk")
            For Each item As XmlNode In hardDiskList

                hardDiskItem = New DataObjectV62.Device.AdminInfo.Storage.CHardDisk

                ' Because the path begins with //, it is evaluated from the document root whatever
                ' item is. It returns every HardDisk Name text, and Item(count) takes the one at
                ' the current position. For example, on the second pass count is 1, so the second
                ' Name text is used. If there are fewer Name texts than HardDisk elements, Item
                ' returns Nothing and .Value throws, and the Catch returns False.
                hardDiskItem.Name = item.SelectNodes("//HardDisk/Name/text()", mng).Item(count).Value

                hardDiskItem.Size = item.SelectNodes("//HardDisk/Size/text()", mng).Item(count).Value

                hardDiskItem.Used = item.SelectNodes("//HardDisk/Used/text()", mng).Item(count).Value

                StorageInf.HardDiskList.Add(hardDiskItem)
                count += 1
            Next item

            '**** Ram ****'

            Dim ramList As XmlNodeList
            ' count is reset so that RAM indexing starts again at the first Ram.
            count = 0
            StorageInf.Storage.RamList = Nothing
            StorageInf.Storage.RamList = New DataObjectV62.Device.AdminInfo.Storage.CRamList

            ramList = xmldocument.SelectNodes("//Storage/RamList/Ram")
            For Each item As XmlNode In ramList

                ramItem = New DataObjectV62.Device.AdminInfo.Storage.CRam

                ' The // after Ram matches a Size at any depth below a Ram. All such Size texts in
                ' the document share one index sequence, and count selects the one at the current
                ' position.
                ramItem.Size = item.SelectNodes("//RamList/Ram//Size/text()", mng).Item(count).Value

                ramItem.StorageType = item.SelectNodes("//RamList/Ram//StorageType/text()", mng).Item(count).Value

                ramItem.Used = item.SelectNodes("//RamList/Ram//Used/text()", mng).Item(count).Value

                StorageInf.Storage.RamList.Add(ramItem)

                count += 1

            Next item

            Return True

        Catch ex As Exception
            ' On any exception the lists keep whatever entries were added before the failure, and
            ' False is returned.
            Return False
        End Try

    End Function
#End Region

#Region "Device Status Info"
    ''' <summary>
    ''' システムからTCP->USERで送られる文字列をパースする
    ''' </summary>
    Public Shared Function SetDeviceStatus(ByVal xmlMessage As String,
                                           ByVal MessageNamespace As String,
                                           ByRef StatusInfo As DataObjectV62.Device.AdminInfo.CDeviceStatusInfo) As Boolean
        ' Reads the printer, scanner, system and power status, plus optional temporary rescue
        ' values. There is no Try block, so a missing required text or malformed XML throws to the
        ' caller; otherwise the result is always True.
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim xmlnode As XmlNode
        xmlNode = xmldocument.SelectSingleNode("//PrinterStatus")
        ' Each required text must exist. If one is missing, .Value on Nothing throws a
        ' NullReferenceException out of this function, and the fields assigned before it stay
        ' written.
        StatusInfo.PrinterStatus.State = xmldocument.SelectSingleNode("//PrinterStatus/Status/text()", mng).Value
        StatusInfo.PrinterStatus.Detail = xmldocument.SelectSingleNode("//PrinterStatus/Detail/text()", mng).Value

        xmlNode = xmldocument.SelectSingleNode("//ScannerStatus")
        StatusInfo.ScannerStatus.State = xmldocument.SelectSingleNode("//ScannerStatus/Status/text()", mng).Value
        StatusInfo.ScannerStatus.Detail = xmldocument.SelectSingleNode("//ScannerStatus/Detail/text()", mng).Value

        xmlNode = xmldocument.SelectSingleNode("//SystemStatus")
        StatusInfo.SystemStatus.AdminMode = xmldocument.SelectSingleNode("//SystemStatus/AdminMode/text()", mng).Value
        StatusInfo.SystemStatus.DeviceLock = xmldocument.SelectSingleNode("//SystemStatus/DeviceLock/text()", mng).Value
        StatusInfo.SystemStatus.Interrupt = xmldocument.SelectSingleNode("//SystemStatus/Interrupt/text()", mng).Value
        StatusInfo.SystemStatus.ProgramUpdate = xmldocument.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", mng).Value
        StatusInfo.SystemStatus.ServiceMode = xmldocument.SelectSingleNode("//SystemStatus/ServiceMode/text()", mng).Value
        StatusInfo.SystemStatus.TwainLock = xmldocument.SelectSingleNode("//SystemStatus/TwainLock/text()", mng).Value

        xmlNode = xmldocument.SelectSingleNode("//PowerStatus")
        StatusInfo.PowerStatus.SubPower = xmldocument.SelectSingleNode("//PowerStatus/SubPower/text()", mng).Value
        StatusInfo.PowerStatus.Sleep = xmldocument.SelectSingleNode("//PowerStatus/Sleep/text()", mng).Value
        StatusInfo.PowerStatus.LowPower = xmldocument.SelectSingleNode("//PowerStatus/LowPower/text()", mng).Value

        ' Each TemporaryRescue child is optional: the element check guards the read of its text.
        ' An element that is present but empty, such as <Tray1/>, has no text node, so the text
        ' lookup returns Nothing and .Value throws.
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Tray1")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray1 = xmldocument.SelectSingleNode("//TemporaryRescue/Tray1/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Tray2")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray2 = xmldocument.SelectSingleNode("//TemporaryRescue/Tray2/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Tray3")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray3 = xmldocument.SelectSingleNode("//TemporaryRescue/Tray3/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Tray4")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray4 = xmldocument.SelectSingleNode("//TemporaryRescue/Tray4/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Lct")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Lct = xmldocument.SelectSingleNode("//TemporaryRescue/Lct/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/IrEdh")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.IrEdh = xmldocument.SelectSingleNode("//TemporaryRescue/IrEdh/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/ManualTray")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.ManualTray = xmldocument.SelectSingleNode("//TemporaryRescue/ManualTray/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/YMCUnit")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.YMCUnit = xmldocument.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Adf")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Adf = xmldocument.SelectSingleNode("//TemporaryRescue/Adf/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Hdd")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Hdd = xmldocument.SelectSingleNode("//TemporaryRescue/Hdd/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/PaperInputTray")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.PaperInputTray = xmldocument.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Punch")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Punch = xmldocument.SelectSingleNode("//TemporaryRescue/Punch/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/PZFolder")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.PZFolder = xmldocument.SelectSingleNode("//TemporaryRescue/PZFolder/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Folder")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Folder = xmldocument.SelectSingleNode("//TemporaryRescue/Folder/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Fax")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Fax = xmldocument.SelectSingleNode("//TemporaryRescue/Fax/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Network")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Network = xmldocument.SelectSingleNode("//TemporaryRescue/Network/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Parallel")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Parallel = xmldocument.SelectSingleNode("//TemporaryRescue/Parallel/text()", mng).Value
        xmlNode = xmldocument.SelectSingleNode("//TemporaryRescue/Usb")
        If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Usb = xmldocument.SelectSingleNode("//TemporaryRescue/Usb/text()", mng).Value

        ' Reached only after every required status value has been read.
        Return True

    End Function

#End Region

#Region "Alert Setting"

    ''' <summary>
    ''' Copies the alert enable flag, report address, report time and ten report-item flags. All
    ''' thirteen values are required; if one is missing, the exception is caught and False is
    ''' returned, with the values before it already written.
    ''' </summary>
    Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef Alert As DataObjectV62.Device.AdminSetting.Permanent.CAlert) As Boolean
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode
        Try
            ' If there is no Alert element, the function returns False and the target is left
            ' untouched.
            xmlNode = xmldocument.SelectSingleNode("//Alert")

            If xmlNode Is Nothing Then
                Return False
            End If

            Alert.Enable = xmldocument.SelectSingleNode("//Alert/Enable/text()", mng).Value
            Alert.ReportAddress = xmldocument.SelectSingleNode("//Alert/ReportAddress/text()", mng).Value
            Alert.ReportTime = xmldocument.SelectSingleNode("//Alert/ReportTime/text()", mng).Value

            ' The report-item flags are children of Alert/ReportItem and go into the target's
            ' ReportItem object.
            Alert.ReportItem.Jam = xmldocument.SelectSingleNode("//Alert/ReportItem/Jam/text()", mng).Value
            Alert.ReportItem.JobDone = xmldocument.SelectSingleNode("//Alert/ReportItem/JobDone/text()", mng).Value
            Alert.ReportItem.Maintenance = xmldocument.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", mng).Value
            Alert.ReportItem.NoPaper = xmldocument.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", mng).Value
            Alert.ReportItem.NoStaple = xmldocument.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", mng).Value
            Alert.ReportItem.NoToner = xmldocument.SelectSingleNode("//Alert/ReportItem/NoToner/text()", mng).Value
            Alert.ReportItem.OutputFull = xmldocument.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", mng).Value
            Alert.ReportItem.PunchDustFull = xmldocument.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", mng).Value
            Alert.ReportItem.ServiceCall = xmldocument.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", mng).Value
            Alert.ReportItem.UnCompletedJob = xmldocument.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", mng).Value

            Return True

        Catch ex As Exception
            xmlNode = Nothing
        End Try

        Return False
    End Function

#End Region

#Region "Device Address"

    ''' <summary>
    ''' Reads MaxValue and Support from CopyProgramInfo. There is no check that CopyProgramInfo
    ''' exists, so if it is absent the first .Value throws and the Catch returns False. If MaxValue
    ''' exists but Support does not, MaxValue is already written when False comes back.
    ''' </summary>
    Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef CopyConfiguration As DataObjectV62.Device.Address.CCopyConfiguration) As Boolean
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager
        Dim xmlnode As XmlNode

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        xmlnode = xmldocument.SelectSingleNode("//CopyProgramInfo")

        Try

            CopyConfiguration.MaxValue = xmldocument.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", mng).Value
            CopyConfiguration.Support = xmldocument.SelectSingleNode("//CopyProgramInfo/Support/text()", mng).Value

            Return True
        Catch ex As Exception
            xmlnode = Nothing
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Unlike the other functions, this one deserializes the whole Power element with XmlSerializer
    ''' into a new CPower and replaces the caller's reference, instead of copying fields one by one.
    ''' It has no Try block.
    ''' </summary>
    Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                          ByRef Power As DataObjectV62.Device.AdminSetting.Permanent.CPower) As Boolean
        Dim xmldocument As New System.Xml.XmlDocument
        Dim mng As XmlNamespaceManager

        xmldocument.XmlResolver = Nothing
        xmldocument.LoadXml(xmlMessage)
        mng = New XmlNamespaceManager(xmldocument.NameTable)
        mng.AddNamespace("m", MessageNamespace)

        Dim xmlnode As XmlNode
        ' If there is no Power element, xmlnode is Nothing and reading OuterXml below throws a
        ' NullReferenceException to the caller.
        xmlnode = xmldocument.SelectSingleNode("//Power")

        ' XmlSerializer throws an InvalidOperationException when the fragment's root element or
        ' its content does not match what CPower maps to.
        Dim x As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CPower))
        ' OuterXml includes the Power element itself, so the serializer reads it as the document's
        ' root element.
        Dim r = x.Deserialize(New StringReader(xmlnode.OuterXml))

        If Not r Is Nothing Then
            ' Because Power is ByRef, the caller's variable now points to the new object. Any
            ' other reference the caller held to the old CPower does not see these values.
            Power = r
            Return True
        End If
        Return False
    End Function

End Class
End Namespace
