' Parses XML messages into device data objects. Each shared function loads the message string into
' its own XmlDocument, finds one section element such as UbiquitousPrint, DateTime,
' OperationLevel, Storage, Alert or CopyProgramInfo, and copies the text of its child elements
' onto properties of an object the caller passes ByRef. The functions share no state and can be
' called in any order. A True result means parsing reached the end. False comes from an absent
' section element or, where a Try block wraps the reads, from an exception; the functions without
' one let exceptions reach the caller. Option Strict Off lets each String node value be assigned
' to a property whatever its declared type, with the conversion done at run time. SetPowerSetting
' works differently: it builds a whole new object with XmlSerializer instead of filling fields one
' by one.
Option Strict Off
Option Explicit On
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Fills the existing UbiquitousPrintSetting from the UbiquitousPrint section. Every scalar
        ''' field is optional, and a missing text node leaves that property as it was, so a partial
        ''' message updates only what it carries. Returns False when no UbiquitousPrint element
        ''' exists. It also returns False when any assignment throws, because the Catch falls off
        ''' the end of the function and VB then returns the Boolean default. Fields set before the
        ''' failure stay set.
        ''' </summary>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UbiquitousPrintSetting As DataObjectV65.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean
            '◆設定情報の取得処理
            Dim xmlDoc As New XmlDocument
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim node As XmlNode = Nothing
            Dim MList As XmlNodeList
            Dim obj As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMachineSetting

            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' refers to.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so malformed XML raises XmlException to the caller
            ' instead of returning False.
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The m prefix is registered for the message namespace, but the paths below use no
            ' prefix, and unprefixed XPath names match only elements that are in no namespace.
            xmlNnm.AddNamespace("m", MessageNamespace)
            xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint")
            Try
                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint")
                ' The leading // finds a UbiquitousPrint element at any depth, so the section does
                ' not have to be the root element.
                If xmlNode Is Nothing Then
                    Return False
                End If

                'ストレージ機能設定
                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    ' A /text() query returns Nothing both when the element is missing and when it
                    ' is empty, so an empty element such as <Enable/> also leaves the property
                    ' unchanged.
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = xmlNode.Value
                End If

                'クライアント機能設定
                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = xmlNode.Value
                End If

                ' The old collection is discarded before reading. A message whose GroupSetting has
                ' no Machine elements, or that has no GroupSetting at all, therefore ends with an
                ' empty list rather than keeping the previous machines.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection

                ' Machines are added in document order. For two Machine elements with Index text 1
                ' and 2, the list holds them at positions 0 and 1. Duplicate indexes are neither
                ' merged nor checked.
                MList = xmlDoc.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")
                If MList IsNot Nothing Then
                    For Each node In MList
                        obj = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMachineSetting

                        ' The Index is read from this Machine's own element. A Machine without one
                        ' keeps its Index unset.
                        xmlNode = node.SelectSingleNode("Index/text()", xmlNnm)
                        If xmlNode IsNot Nothing Then
                            obj.Index = xmlNode.Value
                        End If

                        ' .//Address matches an Address at any depth inside this Machine.
                        xmlNode = node.SelectSingleNode(".//Address/text()", xmlNnm)
                        If xmlNode IsNot Nothing Then
                            obj.Address = xmlNode.Value
                        End If

                        ' Each Machine is added even when it had neither Index nor Address, so the
                        ' list count equals the number of Machine elements found whenever no
                        ' assignment throws.
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(obj)
                    Next node
                End If

                Return True
            Catch ex As Exception
                'エラーなら解析中止
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies the DateTime section onto ComDateTime, its TimeZone2 settings and SummerTime of
        ''' the object passed in. Each absent or empty text node leaves its property unchanged, so a
        ''' missing DateTime element is the only absent-data case that yields False. An exception
        ''' during a conversion also ends with False through the Catch, keeping whatever was set
        ''' before it.
        ''' </summary>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV65.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)

            '◆設定情報の取得処理
            xmlNode = xmlDoc.SelectSingleNode("//DateTime")
            Try
                xmlNode = xmlDoc.SelectSingleNode("//DateTime")
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' Paths are anchored under DateTime/Time. This keeps the clock Hour and Minute
                ' here separate from the TimeZone2 Hour and Minute read further down, which sit
                ' one level deeper.
                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlNode.Value
                End If

                ' SummerTime is a sibling of Time, not a child of it, so its path starts directly
                ' under DateTime.
                xmlNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = xmlNode.Value
                End If

                Return True
            Catch ex As Exception
                'エラーなら解析中止
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Reads lock flags from the OperationLevel section into the object passed in. Eight fields
        ''' are required because they are read with .Value directly: AddressLock, DeleteJobLock and
        ''' the others up to ProgramFunctionByUser. An absent text for any of them throws
        ''' NullReferenceException, which the Catch turns into False after the earlier fields have
        ''' already been written. Only FromAddressLock2 and ChangeSynchronizedTrack are checked
        ''' first and may be missing.
        ''' </summary>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As DataObjectV65.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim MList As XmlNodeList
            Dim obj As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
            Dim xmlDoc As New XmlDocument

            '◆設定情報の取得処理
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)
            xmlNode = xmlDoc.SelectSingleNode("//OperationLevel")
            Try

                xmlNode = xmlDoc.SelectSingleNode("//OperationLevel")
                If xmlNode Is Nothing Then
                    Return False
                End If

                OperationLevel.AddressLock = xmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", xmlNnm).Value

                ' Example: if OperationLevel lacks DeleteJobLock, AddressLock is set first, then
                ' this line throws. The function returns False, and DeleteJobLock and every later
                ' field keep their previous values.
                OperationLevel.DeleteJobLock = xmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", xmlNnm).Value

                OperationLevel.DirectEditAddressLock2 = xmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", xmlNnm).Value

                xmlNode = xmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", xmlNnm)
                If xmlNode IsNot Nothing Then
                    OperationLevel.FromAddressLock2 = xmlNode.Value
                End If

                OperationLevel.MagnificationLock = xmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", xmlNnm).Value

                OperationLevel.OverlayLock = xmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", xmlNnm).Value

                OperationLevel.PriorityJobChangeLock = xmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", xmlNnm).Value

                OperationLevel.AuthDataRegisterLock = xmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", xmlNnm).Value

                OperationLevel.ProgramFunctionByUser = xmlDoc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", xmlNnm).Value

                xmlNode = xmlDoc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", xmlNnm)
                If xmlNode IsNot Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = xmlNode.Value
                End If

                ' The ProtectCopyProgram nodes are fetched before the collection is reset. The
                ' reset only runs once all the required scalar fields above have been read.
                MList = xmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
                ' Each ProtectCopyProgram must have both KeyNo and Lock text. A missing one throws
                ' mid-loop, so the new collection keeps only the entries added before it and the
                ' function returns False.
                For Each node As XmlNode In MList
                    obj = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

                    ' KeyNo/text() is relative to this ProtectCopyProgram, so each entry reads its
                    ' own child and not a sibling's.
                    obj.KeyNo = node.SelectSingleNode("KeyNo/text()", xmlNnm).Value

                    obj.Lock = node.SelectSingleNode("Lock/text()", xmlNnm).Value

                    OperationLevel.ProtectCopyProgramList.Add(obj)
                Next node

                Return True
            Catch ex As Exception
                'エラーなら解析中止
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds HardDiskList on StorageInf and RamList on StorageInf.Storage from the Storage
        ''' section. Both lists are replaced with new empty collections before filling. Every value
        ''' of every entry is required: Name, Size and Used for disks, and Size, StorageType and
        ''' Used for RAM. A missing value throws and the Catch returns False, leaving the current
        ''' list holding only the entries added so far.
        ''' </summary>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV65.Device.AdminInfo.CStorageInf) As Boolean
            Dim xmlDoc As New XmlDocument
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim node As XmlNode = Nothing
            Dim node2 As XmlNode = Nothing
            Dim MList As XmlNodeList

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)

            Try
                xmlNode = xmlDoc.SelectSingleNode("//Storage")
                If xmlNode Is Nothing Then
                    Return False
                End If

                Dim objHD As DataObjectV65.Device.AdminInfo.Storage.CHardDisk
                ' listCnt counts the HardDisk elements visited so far and picks the matching
                ' position in the document-wide node lists below.
                Dim listCnt As Integer = 0
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New DataObjectV65.Device.AdminInfo.Storage.CHardDiskList
                MList = xmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

                For Each node In MList
                    objHD = New DataObjectV65.Device.AdminInfo.Storage.CHardDisk

                    ' The path starts with //, so although it is called on node it searches the
                    ' whole document, and listCnt then picks the n-th Name. With two HardDisk
                    ' elements, the first pass takes the first Name text in the document and the
                    ' second pass takes the second. Entries pair up correctly only while every
                    ' HardDisk has exactly one Name and no HardDisk elements exist elsewhere in
                    ' the message.
                    objHD.Name = node.SelectNodes("//HardDisk/Name/text()", xmlNnm).Item(listCnt).Value

                    objHD.Size = node.SelectNodes("//HardDisk/Size/text()", xmlNnm).Item(listCnt).Value

                    objHD.Used = node.SelectNodes("//HardDisk/Used/text()", xmlNnm).Item(listCnt).Value

                    StorageInf.HardDiskList.Add(objHD)
                    listCnt = listCnt + 1
                Next

                Dim objRam As DataObjectV65.Device.AdminInfo.Storage.CRam
                ' listCnt restarts at zero because the Ram node lists are indexed independently of
                ' the hard disk lists.
                listCnt = 0

                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DataObjectV65.Device.AdminInfo.Storage.CRamList
                MList = xmlDoc.SelectNodes("//Storage/RamList/Ram")

                For Each node2 In MList

                    objRam = New DataObjectV65.Device.AdminInfo.Storage.CRam

                    ' Ram//Size matches a Size at any depth under any Ram in the document. For Ram
                    ' elements holding sizes 512 and 1024, pass 0 reads 512 and pass 1 reads 1024.
                    ' A Ram with an extra nested Size shifts every later pairing by one.
                    objRam.Size = node2.SelectNodes("//RamList/Ram//Size/text()", xmlNnm).Item(listCnt).Value

                    objRam.StorageType = node2.SelectNodes("//RamList/Ram//StorageType/text()", xmlNnm).Item(listCnt).Value

                    objRam.Used = node2.SelectNodes("//RamList/Ram//Used/text()", xmlNnm).Item(listCnt).Value

                    StorageInf.Storage.RamList.Add(objRam)
                    listCnt = listCnt + 1
                Next

                Return True
            Catch ex As Exception
                'エラーなら解析中止
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies printer, scanner, system, power and temporary-rescue state into StatusInfo. There
        ''' is no Try here, so an absent required text node raises NullReferenceException straight
        ''' to the caller. When no exception occurs, the function returns True.
        ''' </summary>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As DataObjectV65.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)

            xmlNode = xmlDoc.SelectSingleNode("//PrinterStatus")
            ' Required values: the Status and Detail pairs of PrinterStatus and ScannerStatus, six
            ' SystemStatus flags and three PowerStatus flags must all carry text. Otherwise the
            ' assignment at that point throws, and later groups are left as they were.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNnm).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNnm).Value

            xmlNode = xmlDoc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNnm).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNnm).Value

            xmlNode = xmlDoc.SelectSingleNode("//SystemStatus")
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNnm).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNnm).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNnm).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNnm).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNnm).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNnm).Value

            xmlNode = xmlDoc.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNnm).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNnm).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNnm).Value

            ' Each TemporaryRescue item is optional: the element is probed first and skipped when
            ' absent. A present but empty element such as <Tray1/> still passes the probe, but its
            ' text() query then returns Nothing, so .Value throws.
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNnm).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNnm).Value
            End If

            ' Reaching here means every required group was read. The result does not show how many
            ' TemporaryRescue items were present.
            Return True
        End Function

        ''' <summary>
        ''' Fills the Alert object from the Alert section and returns False when no Alert element
        ''' exists. After that check every field is required: Enable, ReportAddress, ReportTime and
        ''' the ten ReportItem flags. The first missing text makes .Value throw, which the Catch
        ''' turns into False with the earlier fields already written.
        ''' </summary>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DataObjectV65.Device.AdminSetting.Permanent.CAlert) As Boolean
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)

            '◆設定情報の取得処理
            Try
                xmlNode = xmlDoc.SelectSingleNode("//Alert")
                If xmlNode Is Nothing Then
                    Return False
                End If

                Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", xmlNnm).Value

                Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", xmlNnm).Value

                Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", xmlNnm).Value

                ' The ReportItem flags are read in a fixed order. For a message lacking NoStaple,
                ' Jam through NoPaper are set, while NoStaple and everything after it keep their
                ' previous values.
                Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", xmlNnm).Value

                Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", xmlNnm).Value

                Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", xmlNnm).Value

                Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", xmlNnm).Value

                Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", xmlNnm).Value

                Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", xmlNnm).Value

                Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", xmlNnm).Value

                Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", xmlNnm).Value

                Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", xmlNnm).Value

                Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", xmlNnm).Value

                Return True
            Catch ex As Exception
                'エラーなら解析中止
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Reads MaxValue and Support from CopyProgramInfo, with no separate check that the section
        ''' is present, so a message without it fails on the first read. If MaxValue succeeds and
        ''' Support is missing, MaxValue stays updated yet the result is False.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As DataObjectV65.Device.Address.CCopyConfiguration) As Boolean
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            ' IsSuccess holds the result so that the single Return below serves both the success
            ' path and the exception path.
            Dim IsSuccess As Boolean
            Dim xmlDoc As New XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)
            xmlNode = xmlDoc.SelectSingleNode("//CopyProgramInfo")

            Try
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", xmlNnm).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", xmlNnm).Value
                IsSuccess = True
            Catch ex As Exception
                xmlNode = Nothing
                IsSuccess = False
            End Try

            Return IsSuccess
        End Function

        ''' <summary>
        ''' This function replaces the caller's Power reference with a new CPower that XmlSerializer
        ''' builds from the Power element's markup. Properties the markup does not carry get the new
        ''' object's defaults, not the caller's previous values. There is no Try, so both failures
        ''' reach the caller as exceptions. A missing Power element leaves xmlNode as Nothing, and
        ''' reading OuterXml then throws. Markup whose root does not match CPower's serialization
        ''' mapping makes Deserialize throw.
        ''' </summary>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DataObjectV65.Device.AdminSetting.Permanent.CPower) As Boolean
            Dim xmlDoc As New XmlDocument
            Dim xmlNode As XmlNode
            Dim xmlNnm As XmlNamespaceManager
            Dim xmlObj As Object
            Dim Serializer As System.Xml.Serialization.XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNnm = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNnm.AddNamespace("m", MessageNamespace)
            xmlNode = xmlDoc.SelectSingleNode("//Power")

            ' The serializer is built for CPower on every call, and the element names it accepts
            ' come from that type's XML mapping.
            Serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Permanent.CPower))

            ' OuterXml gives the Power element and its children as a standalone string, so the
            ' serializer sees Power as the document root.
            xmlObj = Serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            ' Power is assigned only when Deserialize returns an object. When the result is False,
            ' the caller's reference is left as it was.
            If xmlObj IsNot Nothing Then
                Power = CType(xmlObj, DataObjectV65.Device.AdminSetting.Permanent.CPower)
                Return True
            End If

            Return False
        End Function
    End Class
End Namespace
