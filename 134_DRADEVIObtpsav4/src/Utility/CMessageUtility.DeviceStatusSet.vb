' Reads one XML message per call into a device data object passed ByRef: the date and time
' setting, the operation level locks, storage information, device status, alert settings, the copy
' program configuration, the power setting, the weekly timer or the working day list. Each method
' takes the raw message and its template namespace, parses its own XmlDocument, and shares no
' state with the others, so they can be called in any order. Most methods gate on one parent
' element and then copy child text values into the object. Required children that are missing
' raise exceptions, which some methods turn into a False result and others pass to the caller.
' Lists held by the target object are rebuilt from the message, except the working day list, which
' is appended to.
Option Strict On

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' 取得時刻情報を返す
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージテンプレート名前空間</param>
        ''' <param name="SystemPermanentSetting">時刻情報　（参照渡し）</param>
        ''' <returns>取得:true 失敗:false</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV74.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            ' The paths below carry no prefix, so under XPath 1.0 they match only elements outside
            ' any namespace, and the prefix m registered here is not used by them.
            nsmgr.AddNamespace("m", MessageNamespace)

            'ノードを取得
            Dim nodesDateInfo As Xml.XmlNode = doc.SelectSingleNode("//DateTime")

            ' LoadXml runs before this Try, so a message that is not well-formed XML throws an
            ' XmlException to the caller instead of giving a False result.
            Try

                'DateTimeInfo要素の取得
                nodesDateInfo = doc.SelectSingleNode("//DateTime")

                'nodesノードが取得できない場合はFalse。
                If nodesDateInfo Is Nothing Then
                    ' False here means no DateTime element exists anywhere in the document, and
                    ' SystemPermanentSetting is left untouched.
                    Return False
                End If

                'DateTimeInfo要素の取得(DataTime->Time->Year)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/Year/text()")
                ' Every child is optional: a missing text node leaves that property at its
                ' previous value. For example, a DateTime holding only Time/Year = 5 changes Year
                ' alone and still returns True.
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->Month)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/Month/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->Day)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/Day/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->Hour)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->Minute)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->TimeZone2->Enable)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->TimeZone2->GmtDirection)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->TimeZone2->Hour)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->Time->TimeZone2->Minute)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->SummerTime->Enable)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If Not nodesDateInfo Is Nothing Then
                    ' SummerTime is read from DateTime/SummerTime, a sibling of Time, and is
                    ' written to SystemPermanentSetting.SummerTime rather than to ComDateTime.
                    SystemPermanentSetting.SummerTime.Enable = nodesDateInfo.Value
                End If

                'DateTimeInfo要素の取得(DataTime->SummerTime->Value)
                nodesDateInfo = doc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If Not nodesDateInfo Is Nothing Then
                    SystemPermanentSetting.SummerTime.Value = nodesDateInfo.Value
                End If

                ' True means the DateTime element was found; it does not mean that any field was
                ' actually set.
                Return True

            Catch ex As Exception
                ' The Catch does not return, so control runs off the end of the function and
                ' Visual Basic returns False, the default Boolean value; fields assigned before
                ' the exception keep their new values.
                nodesDateInfo = Nothing

            End Try

        End Function
        ''' <summary>
        ''' メッセージからOperationSettingを作成する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージテンプレート名前空間</param>
        ''' <param name="OperationLevel">オペレーションレベル　（参照渡し）</param>
        ''' <returns>成功:true 失敗:false</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As DataObjectV74.Device.AdminSetting.Permanent.COperationLevel) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            'ノードを取得
            Dim nodesOperationLevel As Xml.XmlNode = doc.SelectSingleNode("//OperationLevel")

            ' As in SetDateTimeSetting, parse errors from LoadXml are thrown to the caller, while
            ' failures inside this Try end in False.
            Try

                'OperationLevel要素の取得
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel")

                'nodesノードが取得できない場合はFalse。
                If nodesOperationLevel Is Nothing Then
                    ' Without an OperationLevel element nothing on OperationLevel is changed.
                    Return False
                End If

                'OperationLevel要素の取得(OperationLevel->AddressLock)
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsmgr)
                ' Only AddressLock, FromAddressLock2, OverlayLock, ProgramFunctionByUser and
                ' ChangeSynchronizedTrack are optional here. DeleteJobLock,
                ' DirectEditAddressLock2, MagnificationLock, PriorityJobChangeLock and
                ' AuthDataRegisterLock read .Value directly, so a missing one throws
                ' NullReferenceException, the Catch ends the call with False, and every field
                ' assigned before it stays changed.
                If Not nodesOperationLevel Is Nothing Then
                    OperationLevel.AddressLock = nodesOperationLevel.Value
                End If

                'OperationLevel要素の取得(OperationLevel->DeleteJobLock)
                OperationLevel.DeleteJobLock = doc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsmgr).Value

                'OperationLevel要素の取得(OperationLevel->DirectEditAddressLock2)
                OperationLevel.DirectEditAddressLock2 = doc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", nsmgr).Value

                'OperationLevel要素の取得(OperationLevel->FromAddressLock2)
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nsmgr)
                If Not nodesOperationLevel Is Nothing Then
                    OperationLevel.FromAddressLock2 = nodesOperationLevel.Value
                End If

                'OperationLevel要素の取得(OperationLevel->MagnificationLock)
                OperationLevel.MagnificationLock = doc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsmgr).Value

                'OperationLevel要素の取得(OperationLevel->OverlayLock)
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsmgr)
                If Not nodesOperationLevel Is Nothing Then
                    OperationLevel.OverlayLock = nodesOperationLevel.Value
                End If

                'OperationLevel要素の取得(OperationLevel->PriorityJobChangeLock)
                OperationLevel.PriorityJobChangeLock = doc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsmgr).Value

                'DataObjectV42以降　個人認証登録一般ユーザー禁止設定
                OperationLevel.AuthDataRegisterLock = doc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nsmgr).Value


                'パラメータセットID:	1118501
                'OperationLevel要素の取得(OperationLevel->ProgramFunctionByUser)
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", nsmgr)
                If Not nodesOperationLevel Is Nothing Then
                    OperationLevel.ProgramFunctionByUser = nodesOperationLevel.Value
                End If

                'パラメータセットID:	1118396
                'OperationLevel要素の取得(OperationLevel->ChangeSynchronizedTrack)
                nodesOperationLevel = doc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", nsmgr)
                If Not nodesOperationLevel Is Nothing Then
                    OperationLevel.ChangeSynchronizedTrack = nodesOperationLevel.Value
                End If

                'OperationLevel要素の取得(OperationLevel->ProtectCopyProgramList->ProtectCopyProgram)
                Dim nodesProgram As Xml.XmlNodeList = doc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")

                ' The list is replaced by a new, empty collection on every successful pass through
                ' here, so entries left from an earlier call never survive; a message with no
                ' ProtectCopyProgram elements leaves the list empty.
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
                For Each nodeProgram As Xml.XmlNode In nodesProgram
                    Dim protectcopyprogram As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                    ' These paths are relative to the current ProtectCopyProgram element, so KeyNo
                    ' and Lock come from the same entry. Both are required: if either is missing,
                    ' the loop throws and the call returns False with the list only partly filled.
                    protectcopyprogram.KeyNo = nodeProgram.SelectSingleNode("KeyNo/text()", nsmgr).Value
                    protectcopyprogram.Lock = nodeProgram.SelectSingleNode("Lock/text()", nsmgr).Value
                    OperationLevel.ProtectCopyProgramList.Add(protectcopyprogram)
                Next

                ' The result is True only after every required lock and every list entry has been
                ' read.
                Return True

            Catch ex As Exception
                ' As in SetDateTimeSetting, the function falls off its end here and returns False.
                nodesOperationLevel = Nothing

            End Try

        End Function
        ''' <summary>
        ''' 取得メッセージからStorageInfoを作成する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージテンプレート名前空間</param>
        ''' <param name="StorageInf">ストレージ情報　（参照渡し）</param>
        ''' <returns>成功:true 失敗:false</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV74.Device.AdminInfo.CStorageInf) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the Storage check and the two loops are guarded. Any exception in them is
            ' swallowed, and the function then returns the default False.
            Try

                'Response/StorageInfo(Storage)を取得
                If doc.SelectSingleNode("//Storage") Is Nothing Then
                    ' The Storage element may sit anywhere in the document, because the path
                    ' begins with //.
                    Return False
                End If

                Dim hardDisk As DataObjectV74.Device.AdminInfo.Storage.CHardDisk
                Dim ram As DataObjectV74.Device.AdminInfo.Storage.CRam
                Dim basicNodeInfo As Xml.XmlNodeList
                Dim i As Integer = 0

                '取得要素：（m_StorageInf->HardDiskList->HardDisk[i]) 挿入先：（Storage/HardDiskList　終端)

                StorageInf.HardDiskList = Nothing
                ' HardDiskList is set directly on StorageInf, while RamList below is set on
                ' StorageInf.Storage. Both lists are rebuilt empty before they are filled.
                StorageInf.HardDiskList = New DataObjectV74.Device.AdminInfo.Storage.CHardDiskList

                ' The index i counts HardDisk elements in document order and pairs each one with
                ' the i-th Name, Size and Used value.
                basicNodeInfo = doc.SelectNodes("//Storage/HardDiskList/HardDisk")
                For Each nodesSet As Xml.XmlNode In basicNodeInfo

                    hardDisk = New DataObjectV74.Device.AdminInfo.Storage.CHardDisk
                    ' A path that starts with // searches the whole document, not the context
                    ' node, so Item(i) is what picks this disk's value. For example, with two
                    ' disks named A and B, pass 0 takes A and pass 1 takes B. If a disk lacks
                    ' Name, Item(i) returns Nothing for the last disk and .Value throws, which
                    ' ends the call with False.
                    hardDisk.Name = nodesSet.SelectNodes("//HardDisk/Name/text()", nsmgr).Item(i).Value
                    hardDisk.Size = nodesSet.SelectNodes("//HardDisk/Size/text()", nsmgr).Item(i).Value
                    hardDisk.Used = nodesSet.SelectNodes("//HardDisk/Used/text()", nsmgr).Item(i).Value

                    StorageInf.HardDiskList.Add(hardDisk)
                    i += 1
                Next

                ' The counter must restart at zero because the Ram queries index a separate
                ' document-wide list.
                i = 0

                '取得要素：（m_StorageInf->RamList->Ram[i]) 挿入先：（Storage/RamList　終端)

                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DataObjectV74.Device.AdminInfo.Storage.CRamList

                ' Ram entries are matched by position in the same way as the disks, so every Ram
                ' needs its own Size, StorageType and Used values to keep the indices aligned.
                basicNodeInfo = doc.SelectNodes("//Storage/RamList/Ram")
                For Each nodesSet As Xml.XmlNode In basicNodeInfo

                    ram = New DataObjectV74.Device.AdminInfo.Storage.CRam
                    ' The // between Ram and Size accepts Size at any depth below a Ram element,
                    ' not only as a direct child.
                    ram.Size = nodesSet.SelectNodes("//RamList/Ram//Size/text()", nsmgr).Item(i).Value
                    ram.StorageType = nodesSet.SelectNodes("//RamList/Ram//StorageType/text()", nsmgr).Item(i).Value
                    ram.Used = nodesSet.SelectNodes("//RamList/Ram//Used/text()", nsmgr).Item(i).Value

                    StorageInf.Storage.RamList.Add(ram)
                    i += 1
                Next

                ' True is returned only when both lists were filled without an exception.
                Return True

            Catch ex As Exception

            End Try

        End Function
        ''' <summary>
        ''' Nothing here is wrapped in a Try, so a missing required value throws to the caller;
        ''' whenever the method does return, it returns True. StatusInfo and its PrinterStatus,
        ''' ScannerStatus, SystemStatus, PowerStatus and TemporaryRescue objects must already exist,
        ''' since only their properties are assigned.
        ''' </summary>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As DataObjectV74.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim nodeInfo As Xml.XmlNode

            '要素の取得(DeviceStatusInfo->Device->PrinterStatus)
            nodeInfo = doc.SelectSingleNode("//PrinterStatus")

            ' Printer Status and Detail are required. If either text node is missing, .Value on
            ' Nothing throws NullReferenceException. The same holds for every scanner, system and
            ' power value below.
            StatusInfo.PrinterStatus.State = doc.SelectSingleNode("//PrinterStatus/Status/text()", nsmgr).Value
            StatusInfo.PrinterStatus.Detail = doc.SelectSingleNode("//PrinterStatus/Detail/text()", nsmgr).Value


            '要素の取得(DeviceStatusInfo->Device->ScannerStatus)
            nodeInfo = doc.SelectSingleNode("//ScannerStatus")

            StatusInfo.ScannerStatus.State = doc.SelectSingleNode("//ScannerStatus/Status/text()", nsmgr).Value
            StatusInfo.ScannerStatus.Detail = doc.SelectSingleNode("//ScannerStatus/Detail/text()", nsmgr).Value


            '要素の取得(DeviceStatusInfo->Device->SystemStatus)
            nodeInfo = doc.SelectSingleNode("//SystemStatus")

            StatusInfo.SystemStatus.AdminMode = doc.SelectSingleNode("//SystemStatus/AdminMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.DeviceLock = doc.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsmgr).Value
            StatusInfo.SystemStatus.Interrupt = doc.SelectSingleNode("//SystemStatus/Interrupt/text()", nsmgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = doc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsmgr).Value
            StatusInfo.SystemStatus.ServiceMode = doc.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.TwainLock = doc.SelectSingleNode("//SystemStatus/TwainLock/text()", nsmgr).Value

            '要素の取得(DeviceStatusInfo->Device->PowerStatus)
            nodeInfo = doc.SelectSingleNode("//PowerStatus")

            StatusInfo.PowerStatus.SubPower = doc.SelectSingleNode("//PowerStatus/SubPower/text()", nsmgr).Value
            StatusInfo.PowerStatus.Sleep = doc.SelectSingleNode("//PowerStatus/Sleep/text()", nsmgr).Value
            StatusInfo.PowerStatus.LowPower = doc.SelectSingleNode("//PowerStatus/LowPower/text()", nsmgr).Value
            StatusInfo.PowerStatus.SuperWarp = doc.SelectSingleNode("//PowerStatus/SuperWarp/text()", nsmgr).Value

            '要素の取得(DeviceStatusInfo->Device->TemporaryRescue)

            If Not doc.SelectSingleNode("//TemporaryRescue/Tray1") Is Nothing Then
                ' The check tests that the element exists, not its text node, so a present but
                ' empty element such as an empty Tray1 still makes .Value throw; a missing element
                ' just leaves the property unchanged.
                StatusInfo.TemporaryRescue.Tray1 = doc.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsmgr).Value
            End If
            If Not doc.SelectSingleNode("//TemporaryRescue/Tray2") Is Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = doc.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Tray3") Is Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = doc.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Tray4") Is Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = doc.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Lct") Is Nothing Then
                StatusInfo.TemporaryRescue.Lct = doc.SelectSingleNode("//TemporaryRescue/Lct/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/IrEdh") Is Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = doc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/ManualTray") Is Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = doc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/YMCUnit") Is Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = doc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Adf") Is Nothing Then
                StatusInfo.TemporaryRescue.Adf = doc.SelectSingleNode("//TemporaryRescue/Adf/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Hdd") Is Nothing Then
                StatusInfo.TemporaryRescue.Hdd = doc.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/PaperInputTray") Is Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = doc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Punch") Is Nothing Then
                StatusInfo.TemporaryRescue.Punch = doc.SelectSingleNode("//TemporaryRescue/Punch/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/PZFolder") Is Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = doc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Folder") Is Nothing Then
                StatusInfo.TemporaryRescue.Folder = doc.SelectSingleNode("//TemporaryRescue/Folder/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Fax") Is Nothing Then
                StatusInfo.TemporaryRescue.Fax = doc.SelectSingleNode("//TemporaryRescue/Fax/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Network") Is Nothing Then
                StatusInfo.TemporaryRescue.Network = doc.SelectSingleNode("//TemporaryRescue/Network/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Parallel") Is Nothing Then
                StatusInfo.TemporaryRescue.Parallel = doc.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsmgr).Value
            End If

            If Not doc.SelectSingleNode("//TemporaryRescue/Usb") Is Nothing Then
                StatusInfo.TemporaryRescue.Usb = doc.SelectSingleNode("//TemporaryRescue/Usb/text()", nsmgr).Value
            End If

            ' Each TemporaryRescue entry is optional, so a message without any of them still
            ' returns True.
            Return True
        End Function

        ''' <summary>
        ''' Every Alert child read below is required. A missing one throws, the empty Catch swallows
        ''' it, and the function returns the default False, with fields read earlier already changed
        ''' on Alert.
        ''' </summary>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DataObjectV74.Device.AdminSetting.Permanent.CAlert) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                '追加要素はレスポンスに存在しない。
                If doc.SelectSingleNode("//Alert") Is Nothing Then
                    ' False here, before any assignment, means the message has no Alert element
                    ' and Alert keeps all its old values.
                    Return False
                End If

                ' The ReportItem values go into Alert.ReportItem, which must already exist because
                ' only its properties are set.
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

                ' True requires all fourteen values, from Enable to UnCompletedJob, to be present.
                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' There is no gate element: success depends only on both MaxValue and Support being
        ''' present under a CopyProgramInfo element.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As DataObjectV74.Device.Address.CCopyConfiguration) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            doc.SelectSingleNode("//CopyProgramInfo")

            Try

                ' If MaxValue is present but Support is missing, MaxValue is still written before
                ' the exception sends control to Return False.
                CopyConfiguration.MaxValue = doc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
                CopyConfiguration.Support = doc.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value

                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function

        ''' <summary>
        ''' メッセージからスリープ設定を作成する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">メッセージテンプレート名前空間</param>
        ''' <param name="Power">スリープ設定　（参照渡し）</param>
        ''' <returns>取得:true 失敗:false</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DataObjectV74.Device.AdminSetting.Permanent.CPower) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            ' Unlike the other readers, this method copies no single fields; it builds a new
            ' CPower object from the whole Power element.
            nsmgr.AddNamespace("m", MessageNamespace)

            'ノードを取得
            Dim nodeSleepSetting As Xml.XmlNode
            ' Nothing guards this lookup. A message without a Power element leaves
            ' nodeSleepSetting as Nothing, and reading OuterXml throws NullReferenceException to
            ' the caller.
            nodeSleepSetting = doc.SelectSingleNode("//Power")

            'Powerオブジェクトへのデシリアライザを作成
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DataObjectV74.Device.AdminSetting.Permanent.CPower))
            ' XmlSerializer needs the Power element's name and namespace to match the root that
            ' CPower's serialization expects; if they differ, Deserialize throws
            ' InvalidOperationException, which is not caught here.
            Dim safeObject As Object = serializer.Deserialize(New IO.StringReader(nodeSleepSetting.OuterXml))

            If safeObject IsNot Nothing Then
                ' Because Power is ByRef, the caller's variable now refers to the new object, and
                ' any reference held elsewhere to the old object does not see these values.
                Power = DirectCast(safeObject, DataObjectV74.Device.AdminSetting.Permanent.CPower)
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            'XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            'XML文字列の読込み
            doc.LoadXml(xmlMessage)

            Dim nodeDevice As Xml.XmlNode
            Dim nodeWeeklyTimer As Xml.XmlNode
            Dim nodeList As Xml.XmlNodeList
            Dim node As Xml.XmlNode

            'XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            ' Enable, the LunchTime values and OverTime/Enable are read before the Try, so a
            ' missing one throws to the caller. OffPowerMode and Password are optional.
            nsmgr.AddNamespace("m", MessageNamespace)

            '要素の取得
            'Enableの取得
            WeeklyTimer.Enable = doc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value

            '要素の取得
            'OffPowerModeの取得
            nodeWeeklyTimer = doc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            ' InnerText joins all the text inside the element, so an empty OffPowerMode element
            ' sets an empty string, while a missing element leaves the old value.
            If Not nodeWeeklyTimer Is Nothing Then
                WeeklyTimer.OffPowerMode = nodeWeeklyTimer.InnerText
            End If

            'LunchTimeの取得
            With WeeklyTimer.LunchTime
                'LunchTime-Enable
                .Enable = doc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value

                'LunchTime-OffTime-Hour
                .OffTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value

                'LunchTime-OffTime-Minute
                .OffTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value

                'LunchTime-OnTime-Hour
                .OnTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value

                'LunchTime-OnTime-Minute
                .OnTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value
            End With

            'Overtimeの取得
            With WeeklyTimer.OverTime
                'Overtime-Enable
                .Enable = doc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value

                'Overtime-Password
                nodeWeeklyTimer = doc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
                If Not nodeWeeklyTimer Is Nothing Then
                    .Password = nodeWeeklyTimer.InnerText
                End If
            End With

            ' From here on, any exception returns False. By then the earlier timer fields, and any
            ' lists already rebuilt, have their new values.
            Try
                'WeeklyTimerSettingListの取得
                nodeList = doc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")

                ' The setting list is rebuilt from scratch, with entries in document order;
                ' duplicate WeeklyTimerSetting elements each produce their own entry.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Dim weeklyTimerSetting As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                For Each childNode As Xml.XmlNode In nodeList
                    nodeDevice = childNode
                    weeklyTimerSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    weeklyTimerSetting.Enable = isNullStr(childNode.SelectSingleNode("Enable/text()"))
                    weeklyTimerSetting.Week = isNullStr(childNode.SelectSingleNode("Week/text()"))
                    weeklyTimerSetting.OnTime.Hour = isNullStr(childNode.SelectSingleNode("OnTime/Hour/text()"))
                    weeklyTimerSetting.OnTime.Minute = isNullStr(childNode.SelectSingleNode("OnTime/Minute/text()"))
                    weeklyTimerSetting.OffTime.Hour = isNullStr(childNode.SelectSingleNode("OffTime/Hour/text()"))
                    weeklyTimerSetting.OffTime.Minute = isNullStr(childNode.SelectSingleNode("OffTime/Minute/text()"))
                    'パラメータセットID：1721201
                    WeeklyTimer.WeeklyTimerSettingList.Add(weeklyTimerSetting.Copy)
                Next

                '要素の取得
                'LearningSetting-Enableの取得
                node = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)
                'パラメータセットID：1931601
                'ノードが存在しない場合、LearningSetting-Enableはfalseとする。
                If (node Is Nothing) Then
                    ' When Enable is missing, the value is stored through IsEnable; when it is
                    ' present, the raw text goes through the Enable property instead.
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = node.Value
                End If
                '要素の取得
                'AutoAdjustmentLevelの取得
                node = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
                'パラメータセットID：1931601
                '要素が存在しない場合、AutoAdjustmentLevel = "1"
                If (node Is Nothing) Then
                    ' The default level "1" applies only when the AutoAdjustmentLevel text node is
                    ' missing; an element that is present always passes its text through
                    ' unchanged.
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = node.Value
                End If
                'パラメータセットID：1931601
                'LearningTimerList-LearningTimerを取得
                nodeList = doc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                ' The LearningTimer path starts with //LearningSetting, so it matches
                ' LearningSetting elements anywhere in the document, not only under WeeklyTimer.
                ' The list is emptied first, so an absent LearningTimerList leaves it empty.
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection
                Dim learningTimer As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing
                For Each childNode As Xml.XmlNode In nodeList
                    nodeDevice = childNode
                    learningTimer = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    With learningTimer
                        'LearningTimer-Weekを取得
                        node = childNode.SelectSingleNode("Week/text()", nsmgr)
                        ' The Week is read from this timer's own element; a timer without one gets
                        ' "Sun". Example: timers with Week Mon, none and Wed end up as Mon, Sun, Wed.
                        If (node Is Nothing) Then
                            .Week = "Sun"
                        Else
                            .Week = node.Value
                        End If
                        'LearningTimer-OnTime-Hourを取得
                        node = childNode.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                        If (node Is Nothing) Then
                            ' Each missing time part defaults to "0" on its own. For example, a
                            ' timer holding only OnTime/Hour 8 is stored as Week Sun, OnTime 8:0
                            ' and OffTime 0:0.
                            .OnTime.Hour = "0"
                        Else
                            .OnTime.Hour = node.Value
                        End If
                        'LearningTimer-OnTime-Minuteを取得
                        node = childNode.SelectSingleNode("OnTime/Minute/text()", nsmgr)
                        If (node Is Nothing) Then
                            .OnTime.Minute = "0"
                        Else
                            .OnTime.Minute = node.Value
                        End If
                        'LearningTimer-OffTime-Hourを取得
                        node = childNode.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                        If (node Is Nothing) Then
                            .OffTime.Hour = "0"
                        Else
                            .OffTime.Hour = node.Value
                        End If
                        'LearningTimer-OffTime-Minuteを取得
                        node = childNode.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                        If (node Is Nothing) Then
                            .OffTime.Minute = "0"
                        Else
                            .OffTime.Minute = node.Value
                        End If
                        'コレクションにAddする。
                        WeeklyTimer.LearningSetting.LearningTimerList.Add(.Copy)
                    End With

                Next
                ' True means that the whole weekly setting list and the learning settings were
                ' read without an exception.
                Return True

            Catch ex As Exception
                nodeDevice = Nothing
                ' Lists filled before the failure stay partly populated, because they were already
                ' replaced at the start of their section.
                Return False
            End Try

        End Function

#Region " Working Day Setting 取得要求"
        '*  関数名　　　　：SetWorkingDaySetting
        '*  機能　　　　　：メッセージから　CWorkingDaySetting オブジェクトを作成する
        '*  機能説明　　　：
        '*  備考　　　　　：
        '**************************************************************************************************
        '*  引数　　　　　：String xmlMessage
        '*  引数説明　　　：受信メッセージ
        '*  　　　　　　　：String MessageNamespace
        '*  引数説明　　　：メッセージ用名前空間
        '*  　　　　　　　：CWorkingDaySetting WorkingDaySetting
        '*  引数説明　　　：取得情報（CWorkingDaySetting）移送用クラス
        '**************************************************************************************************
        '*  戻り値　　　　：取得成功　True
        '*　　　　　　　　取得失敗　False
        '**************************************************************************************************
#End Region


        ''' <summary>
        ''' Year and Month are read before the Try, so a message missing either throws
        ''' NullReferenceException to the caller rather than returning False.
        ''' </summary>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DataObjectV74.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean

            ' XML文書クラスの作成
            Dim doc As New Xml.XmlDocument

            ' XML文字列の読込み
            doc.LoadXml(xmlMessage)

            ' XPathでノードに直接アクセスするため、名前空間を指定する
            Dim nsmgr As New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim Year As String = ""
            Dim Month As String = ""

            doc.SelectSingleNode("//Year")
            ' The first Year and Month text nodes in the whole document are used, wherever they
            ' sit, and every WorkingDay entry created below shares these two values.
            Year = doc.SelectSingleNode("//Year/text()").Value
            doc.SelectSingleNode("//Month")
            Month = doc.SelectSingleNode("//Month/text()").Value

            Try
                Dim nodeInfo As Xml.XmlNodeList
                Dim node As Xml.XmlNode

                Dim cntr As Integer = 0
                ' WorkingDaySettingList is never cleared here, so the new entries are appended to
                ' whatever the list already holds; calling this twice with the same message
                ' doubles the entries.
                nodeInfo = doc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each node In nodeInfo
                    Dim workingDay As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    workingDay.Year = Year
                    workingDay.Month = Month
                    ' The // paths search the whole document, so cntr pairs the n-th WorkingDay
                    ' with the n-th Enable and Day text. For example, with three WorkingDay
                    ' elements, passes 0, 1 and 2 take the first, second and third values; a
                    ' WorkingDay missing Day shifts the indices, the last lookup gives Nothing,
                    ' and .Value throws.
                    workingDay.Enable = node.SelectNodes("//WorkingDay/Enable/text()").Item(cntr).Value
                    workingDay.Day = node.SelectNodes("//WorkingDay/Day/text()").Item(cntr).Value
                    WorkingDaySetting.WorkingDaySettingList.Add(workingDay.Copy)
                    cntr += 1
                Next

                Return True

            Catch ex As Exception
                ' Entries appended before the failure stay in the list, so a False result may
                ' still leave it partly extended.
                Return False
            End Try

        End Function

    End Class

End Namespace
