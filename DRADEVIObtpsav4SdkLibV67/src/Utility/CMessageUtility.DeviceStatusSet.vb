' Parses XML response messages from a device into the SDK's setting and status data objects, with
' one shared function per section of the message. Each function loads the text into a new
' XmlDocument with external resolution turned off. It finds its section with XPath searched from
' the document root and copies the text nodes, as raw strings, into the object the caller passes
' ByRef. The functions keep no shared state, so they can be called in any order. Most return False
' when their section is missing or a read throws, and fields already written stay set.
' SetDeviceStatus and SetPowerSetting have no Try, and malformed XML throws from LoadXml in every
' function, so those exceptions reach the caller.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' 応答電文内のユビキタスプリント設定を設定項目(CUbiquitousPrintSetting)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="UbiquitousPrintSetting">取得したユビキタスプリント設定の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetUbiquitousPrintSetting(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef UbiquitousPrintSetting As DataObjectV67.Device.AdminSetting.Permanent.CUbiquitousPrintSetting) As Boolean

            '**********************************
            Dim DomResult As New Xml.XmlDocument
            ' Copies the UbiquitousPrint section into the caller's existing object. Scalar fields
            ' are written only when their text node exists. The machine list is always rebuilt
            ' from the Machine elements found.
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim ChildNodeList As Xml.XmlNodeList
            Dim UbiquitousPrintNode As Xml.XmlNode
            Dim MachineSettingNode As Xml.XmlNode
            Dim MachineSettingData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CMachineSetting

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning False. With XmlResolver set to Nothing, no external DTDs or
            ' entities are fetched while parsing.
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            ' The paths in this class carry no prefix, so under XPath 1.0 they match only elements
            ' in no namespace, whether or not NsMgr is passed. The "m" mapping is used only by a
            ' path that names it.
            NsMgr.AddNamespace("m", MessageNamespace)

            UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint")
            '■■■Ver.3.12
            Try
                '--------------------------------------------------------
                '解析対象部分のみ取得する
                '--------------------------------------------------------
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint")
                ' "//UbiquitousPrint" takes the first such element at any depth. When none exists,
                ' False is returned before any field of the setting is touched.
                If UbiquitousPrintNode Is Nothing Then
                    Return False
                End If

                '-------------------------------------------------------------------------
                'パラメータを取得
                '-------------------------------------------------------------------------
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                ' Each optional field is written only when its text node exists. An absent or
                ' empty element leaves whatever value the object already held, so a reused object
                ' can keep values from an earlier response.
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = UbiquitousPrintNode.Value
                End If
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = UbiquitousPrintNode.Value
                End If
                ' The deletion time sits one level deeper, under DocDeleteTime, alongside
                ' AnyValue. Both are read independently, so a response may update one and not the
                ' other.
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = UbiquitousPrintNode.Value
                End If
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = UbiquitousPrintNode.Value
                End If
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = UbiquitousPrintNode.Value
                End If
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = UbiquitousPrintNode.Value
                End If
                UbiquitousPrintNode = DomResult.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If UbiquitousPrintNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = UbiquitousPrintNode.Value
                End If

                ' The list is replaced with a fresh, empty collection before any Machine is read.
                ' Earlier entries are dropped even when the response has no Machine elements,
                ' which leaves an empty list rather than Nothing.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CMachineSettingCollection

                ' SelectNodes on an XmlDocument returns an empty list when nothing matches, so a
                ' response without Machine elements simply runs the loop zero times.
                ChildNodeList = DomResult.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine") 'ChildNodeを選択

                If ChildNodeList IsNot Nothing Then
                    ' ChildNodeの数だけ繰り返す
                    For Each MachineSettingNode In ChildNodeList

                        ' A new object per Machine keeps entries from sharing state. The list
                        ' order follows document order of the Machine elements.
                        MachineSettingData = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CMachineSetting

                        ' The Index is read from this Machine's own element. A Machine without one
                        ' keeps its Index unset.
                        UbiquitousPrintNode = MachineSettingNode.SelectSingleNode("Index/text()", NsMgr)
                        If UbiquitousPrintNode IsNot Nothing Then
                            MachineSettingData.Index = UbiquitousPrintNode.Value
                        End If
                        ' Like Index, this lookup is relative to this Machine. .//Address
                        ' matches an Address at any depth under it.
                        UbiquitousPrintNode = MachineSettingNode.SelectSingleNode(".//Address/text()", NsMgr)
                        If UbiquitousPrintNode IsNot Nothing Then
                            ' When a Machine holds several nested Address elements,
                            ' SelectSingleNode returns the first in document order.
                            MachineSettingData.Address = UbiquitousPrintNode.Value
                        End If

                        ' The entry is added even when neither Index nor Address was found, so the
                        ' list count always equals the number of Machine elements.
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(MachineSettingData)


                    Next
                End If
                ' True means every present field was copied. A NullReferenceException from a
                ' missing nested object of the setting is caught below and turns into False
                ' instead.
                Return True
            Catch ex As Exception
                ' The exception is discarded, so the caller sees only False. Fields and list
                ' entries written before the failure remain in the object.
                UbiquitousPrintNode = Nothing
            End Try
            '***************************
            Return False

        End Function
        ''' <summary>
        ''' 応答電文内の時刻情報を設定項目(CDateTimeSetting)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="SystemPermanentSetting">取得した時刻情報の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef SystemPermanentSetting As DataObjectV67.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            ' Copies the DateTime section into ComDateTime, its TimeZone2 part and SummerTime.
            ' Every field is optional and is overwritten only when its text node is present.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim DateTimeNode As Xml.XmlNode

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)
            DateTimeNode = DomResult.SelectSingleNode("//DateTime")
            '■■■Ver.3.12
            Try

                '--------------------------------------------------------
                '解析対象部分のみ取得する
                '--------------------------------------------------------
                DateTimeNode = DomResult.SelectSingleNode("//DateTime")
                ' Without any DateTime element, False is returned and nothing is written.
                If DateTimeNode Is Nothing Then
                    Return False
                End If
                '-------------------------------------------------------------------------
                '時刻情報を取得
                '-------------------------------------------------------------------------
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/Year/text()")
                ' Each path starts again with "//DateTime", so each field comes from the first
                ' matching node anywhere in the document. If the first DateTime lacks Year but a
                ' later one has it, that later Year is used.
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.Year = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/Month/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.Month = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/Day/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.Day = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/Hour/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.Hour = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/Minute/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.Minute = DateTimeNode.Value
                ' TimeZone2 is nested inside Time. A response carrying Time/Hour but no TimeZone2
                ' updates the clock fields and leaves the time zone fields as they were.
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.TimeZone2.Enable = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.TimeZone2.Hour = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.ComDateTime.TimeZone2.Minute = DateTimeNode.Value
                ' SummerTime is a sibling of Time directly under DateTime, so its paths skip the
                ' Time level.
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.SummerTime.Enable = DateTimeNode.Value
                DateTimeNode = DomResult.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If DateTimeNode IsNot Nothing Then SystemPermanentSetting.SummerTime.Value = DateTimeNode.Value

                ' True once every present field is copied. A Nothing ComDateTime, TimeZone2 or
                ' SummerTime on the passed object throws inside the Try and yields False.
                Return True
            Catch ex As Exception
                DateTimeNode = Nothing
            End Try
            ' Reached only after the Catch. Fields assigned before the exception keep their new
            ' values.
            Return False
        End Function
        ''' <summary>
        ''' 応答電文内の操作レベルを設定項目(COperationLevel)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="OperationLevel">取得した操作レベルの格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef OperationLevel As DataObjectV67.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            ' Fills the passed OperationLevel from the OperationLevel section. Most fields are
            ' read by calling .Value on the lookup result directly, so they are required.
            ' FromAddressLock2 and ChangeSynchronizedTrack are guarded and optional.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim ChildNodeList As Xml.XmlNodeList
            Dim OperationLevelNode As Xml.XmlNode
            Dim ProtectCopyProgramNode As Xml.XmlNode
            Dim ProtectCopyPrgramData As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)

            OperationLevelNode = DomResult.SelectSingleNode("//OperationLevel")

            '■■■Ver.3.12
            Try

                '--------------------------------------------------------
                '解析対象部分のみ取得する
                '--------------------------------------------------------
                OperationLevelNode = DomResult.SelectSingleNode("//OperationLevel")
                ' A response without OperationLevel returns False before any field is changed.
                If OperationLevelNode Is Nothing Then
                    Return False
                End If

                '-------------------------------------------------------------------------
                'パラメータを取得
                '-------------------------------------------------------------------------
                OperationLevel.AddressLock = DomResult.SelectSingleNode("//OperationLevel/AddressLock/text()", NsMgr).Value
                ' For these required reads, a missing or empty element makes SelectSingleNode
                ' return Nothing. The .Value call then throws NullReferenceException, the Catch
                ' returns False, and fields set earlier in this sequence keep their new values.
                OperationLevel.DeleteJobLock = DomResult.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", NsMgr).Value

                OperationLevel.DirectEditAddressLock2 = DomResult.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", NsMgr).Value

                OperationLevelNode = DomResult.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", NsMgr)
                ' FromAddressLock2 may be absent; in that case the object keeps its previous
                ' value.
                If OperationLevelNode IsNot Nothing Then OperationLevel.FromAddressLock2 = OperationLevelNode.Value

                OperationLevel.MagnificationLock = DomResult.SelectSingleNode("//OperationLevel/MagnificationLock/text()", NsMgr).Value

                OperationLevel.OverlayLock = DomResult.SelectSingleNode("//OperationLevel/OverlayLock/text()", NsMgr).Value
                OperationLevel.PriorityJobChangeLock = DomResult.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", NsMgr).Value

                OperationLevel.AuthDataRegisterLock = DomResult.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", NsMgr).Value
                OperationLevel.ProgramFunctionByUser = DomResult.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", NsMgr).Value

                OperationLevelNode = DomResult.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", NsMgr)
                ' ChangeSynchronizedTrack is also optional and is skipped when absent.
                If OperationLevelNode IsNot Nothing Then OperationLevel.ChangeSynchronizedTrack = OperationLevelNode.Value

                ' The node list is taken before the collection is reset. If any required read
                ' above threw, the existing ProtectCopyProgramList is never replaced.
                ChildNodeList = DomResult.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram") 'ChildNodeを選択

                OperationLevel.ProtectCopyProgramList = Nothing
                ' From here the old list is discarded. A response with no ProtectCopyProgram
                ' elements leaves an empty collection.
                OperationLevel.ProtectCopyProgramList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection

                ' ChildNodeの数だけ繰り返す
                For Each ProtectCopyProgramNode In ChildNodeList

                    ' KeyNo and Lock are read relative to the current ProtectCopyProgram and are
                    ' both required. A missing one throws, and the method returns False with a
                    ' list holding only the entries added before it.
                    ProtectCopyPrgramData = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

                    ProtectCopyPrgramData.KeyNo = ProtectCopyProgramNode.SelectSingleNode("KeyNo/text()", NsMgr).Value
                    ProtectCopyPrgramData.Lock = ProtectCopyProgramNode.SelectSingleNode("Lock/text()", NsMgr).Value

                    ' Entries are appended in document order, one per ProtectCopyProgram element.
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyPrgramData)

                Next


                ' True means all required fields and every list entry were read.
                Return True
            Catch ex As Exception
                OperationLevelNode = Nothing
            End Try
            '*************************************************************************
            Return False
        End Function
        ''' <summary>
        ''' 応答電文内の設定項目を設定項目(CStorage)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="StorageInf">取得した設定項目の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, _
                        ByVal MessageNamespace As String, _
                        ByRef StorageInf As DataObjectV67.Device.AdminInfo.CStorageInf) As Boolean
            ' Rebuilds HardDiskList and Storage.RamList from the Storage section. Each entry is
            ' filled from the nth match of a document-wide query, where n is the entry's position
            ' in its loop.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim ChildNodeList As Xml.XmlNodeList
            Dim CStorageNode As Xml.XmlNode
            ' iCount is the position counter both loops use to pick the matching text node for the
            ' current entry. It is reset to zero between the two lists.
            Dim iCount As Integer '//■■■V3.13
            Dim HardDiskData As DataObjectV67.Device.AdminInfo.Storage.CHardDisk
            Dim RamData As DataObjectV67.Device.AdminInfo.Storage.CRam


            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)

            '■■■Ver.3.12
            Try

                '--------------------------------------------------------
                '解析対象部分のみ取得する
                '--------------------------------------------------------
                CStorageNode = DomResult.SelectSingleNode("//Storage")
                ' CStorageNode is reused as the loop variable below, so after this check it no
                ' longer points at the Storage element.
                If CStorageNode Is Nothing Then
                    Return False
                End If

                '-------------------------------------------------------------------------
                'パラメータを取得
                '-------------------------------------------------------------------------
                '[ハードディスクリスト]
                '■■■V3.13
                iCount = 0
                StorageInf.HardDiskList = Nothing
                ' HardDiskList is replaced before reading, so entries from an earlier call never
                ' mix with new ones.
                StorageInf.HardDiskList = New DataObjectV67.Device.AdminInfo.Storage.CHardDiskList

                ChildNodeList = DomResult.SelectNodes("//Storage/HardDiskList/HardDisk") 'ChildNodeを選択

                ' ChildNodeの数だけ繰り返す
                For Each CStorageNode In ChildNodeList
                    HardDiskData = New DataObjectV67.Device.AdminInfo.Storage.CHardDisk
                    ' The leading "//" makes this query start at the document root even though it
                    ' is called on CStorageNode, so it returns the Name text of every HardDisk in
                    ' the document. Item(iCount) takes the one at this entry's position: with two
                    ' disks, the first pass takes the first Name and the second pass the second.
                    ' If a disk has no Name, Item returns Nothing on the last pass, .Value throws,
                    ' and the method returns False.
                    HardDiskData.Name = CStorageNode.SelectNodes("//HardDisk/Name/text()", NsMgr).Item(iCount).Value
                    HardDiskData.Size = CStorageNode.SelectNodes("//HardDisk/Size/text()", NsMgr).Item(iCount).Value
                    HardDiskData.Used = CStorageNode.SelectNodes("//HardDisk/Used/text()", NsMgr).Item(iCount).Value
                    StorageInf.HardDiskList.Add(HardDiskData)
                    ' Advancing the counter keeps the nth HardDisk paired with the nth Name, Size
                    ' and Used text found in the document.
                    iCount = iCount + 1
                Next
                ' Reset so the Ram loop starts from the first Ram text nodes.
                iCount = 0


                '[Ramリスト]
                '■■■V3.13
                StorageInf.Storage.RamList = Nothing
                ' RamList is held under StorageInf.Storage rather than directly on StorageInf, as
                ' HardDiskList is. If Storage is Nothing, the assignment throws inside the Try and
                ' the result is False.
                StorageInf.Storage.RamList = New DataObjectV67.Device.AdminInfo.Storage.CRamList

                ChildNodeList = DomResult.SelectNodes("//Storage/RamList/Ram") 'ChildNodeを選択

                ' ChildNodeの数だけ繰り返す

                For Each CStorageNode In ChildNodeList
                    RamData = New DataObjectV67.Device.AdminInfo.Storage.CRam
                    '■■■V3.13
                    RamData.Size = CStorageNode.SelectNodes("//RamList/Ram//Size/text()", NsMgr).Item(iCount).Value
                    RamData.StorageType = CStorageNode.SelectNodes("//RamList/Ram//StorageType/text()", NsMgr).Item(iCount).Value
                    RamData.Used = CStorageNode.SelectNodes("//RamList/Ram//Used/text()", NsMgr).Item(iCount).Value
                    StorageInf.Storage.RamList.Add(RamData)
                    iCount = iCount + 1
                Next

                ' True once both lists are rebuilt. The disk list is already replaced if the Ram
                ' loop later throws.
                Return True
            Catch ex As Exception
                ' Any exception ends here. HardDiskList may already hold the new entries, and
                ' RamList may be empty or partly filled.
                CStorageNode = Nothing
            End Try
            '**************************
            Return False
        End Function
        ''' <summary>
        ''' 応答電文内のDeviceStatus情報を設定項目(CSystemStatus)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="StatusInfo">取得したDeviceStatus情報の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef StatusInfo As DataObjectV67.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            ' Reads printer, scanner, system, power and temporary-rescue status into StatusInfo.
            ' There is no Try here. A missing required element throws NullReferenceException
            ' straight to the caller, and the only Return is True.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim SystemStatusNode As Xml.XmlNode

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)

            '--------------------------------------------------------
            '解析対象部分のみ取得する（0A）
            '--------------------------------------------------------
            SystemStatusNode = DomResult.SelectSingleNode("//PrinterStatus")

            '-------------------------------------------------------------------------
            'パラメータを取得（0A）
            '-------------------------------------------------------------------------
            StatusInfo.PrinterStatus.State = DomResult.SelectSingleNode("//PrinterStatus/Status/text()", NsMgr).Value
            ' Both PrinterStatus reads are required: Status goes into State and Detail into
            ' Detail. The node found just above is not checked; the reads query from the document
            ' root.
            StatusInfo.PrinterStatus.Detail = DomResult.SelectSingleNode("//PrinterStatus/Detail/text()", NsMgr).Value

            '--------------------------------------------------------
            '解析対象部分のみ取得する（0B）
            '--------------------------------------------------------
            SystemStatusNode = DomResult.SelectSingleNode("//ScannerStatus")

            '-------------------------------------------------------------------------
            'パラメータを取得（0B）
            '-------------------------------------------------------------------------
            StatusInfo.ScannerStatus.State = DomResult.SelectSingleNode("//ScannerStatus/Status/text()", NsMgr).Value
            ' ScannerStatus is read the same way, and its Status and Detail must both be present.
            StatusInfo.ScannerStatus.Detail = DomResult.SelectSingleNode("//ScannerStatus/Detail/text()", NsMgr).Value

            '--------------------------------------------------------
            '解析対象部分のみ取得する（0C）
            '--------------------------------------------------------
            SystemStatusNode = DomResult.SelectSingleNode("//SystemStatus")

            '-------------------------------------------------------------------------
            'パラメータを取得（0C）
            '-------------------------------------------------------------------------
            StatusInfo.SystemStatus.AdminMode = DomResult.SelectSingleNode("//SystemStatus/AdminMode/text()", NsMgr).Value
            ' All six SystemStatus flags are required, and each is stored as its raw text.
            StatusInfo.SystemStatus.DeviceLock = DomResult.SelectSingleNode("//SystemStatus/DeviceLock/text()", NsMgr).Value
            StatusInfo.SystemStatus.Interrupt = DomResult.SelectSingleNode("//SystemStatus/Interrupt/text()", NsMgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = DomResult.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", NsMgr).Value
            StatusInfo.SystemStatus.ServiceMode = DomResult.SelectSingleNode("//SystemStatus/ServiceMode/text()", NsMgr).Value
            StatusInfo.SystemStatus.TwainLock = DomResult.SelectSingleNode("//SystemStatus/TwainLock/text()", NsMgr).Value

            '--------------------------------------------------------
            '解析対象部分のみ取得する（0D）
            '--------------------------------------------------------
            SystemStatusNode = DomResult.SelectSingleNode("//PowerStatus")

            '-------------------------------------------------------------------------
            'パラメータを取得（0D）
            '-------------------------------------------------------------------------
            StatusInfo.PowerStatus.SubPower = DomResult.SelectSingleNode("//PowerStatus/SubPower/text()", NsMgr).Value
            ' The three PowerStatus values SubPower, Sleep and LowPower are required. A missing
            ' one stops the method with an exception after the earlier sections are already
            ' written.
            StatusInfo.PowerStatus.Sleep = DomResult.SelectSingleNode("//PowerStatus/Sleep/text()", NsMgr).Value
            StatusInfo.PowerStatus.LowPower = DomResult.SelectSingleNode("//PowerStatus/LowPower/text()", NsMgr).Value

            '--------------------------------------------------------
            '解析対象部分のみ取得する（0E)
            '--------------------------------------------------------
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Tray1")
            ' Each TemporaryRescue item is optional: it is read only when its element exists. An
            ' element that exists but is empty, such as <Tray1/>, has no text() child. The .Value
            ' call then throws an exception that is not caught.
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray1 = DomResult.SelectSingleNode("//TemporaryRescue/Tray1/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Tray2")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray2 = DomResult.SelectSingleNode("//TemporaryRescue/Tray2/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Tray3")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray3 = DomResult.SelectSingleNode("//TemporaryRescue/Tray3/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Tray4")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray4 = DomResult.SelectSingleNode("//TemporaryRescue/Tray4/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Lct")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Lct = DomResult.SelectSingleNode("//TemporaryRescue/Lct/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/IrEdh")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.IrEdh = DomResult.SelectSingleNode("//TemporaryRescue/IrEdh/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/ManualTray")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.ManualTray = DomResult.SelectSingleNode("//TemporaryRescue/ManualTray/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/YMCUnit")
            ' The YMCUnit and Adf items follow the same existence check as the trays.
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.YMCUnit = DomResult.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Adf")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Adf = DomResult.SelectSingleNode("//TemporaryRescue/Adf/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Hdd")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Hdd = DomResult.SelectSingleNode("//TemporaryRescue/Hdd/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.PaperInputTray = DomResult.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Punch")
            ' The same pattern continues for the finishing units and the interfaces below. An
            ' absent item keeps its previous value in StatusInfo.
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Punch = DomResult.SelectSingleNode("//TemporaryRescue/Punch/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/PZFolder")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.PZFolder = DomResult.SelectSingleNode("//TemporaryRescue/PZFolder/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Folder")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Folder = DomResult.SelectSingleNode("//TemporaryRescue/Folder/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Fax")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Fax = DomResult.SelectSingleNode("//TemporaryRescue/Fax/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Network")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Network = DomResult.SelectSingleNode("//TemporaryRescue/Network/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Parallel")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Parallel = DomResult.SelectSingleNode("//TemporaryRescue/Parallel/text()", NsMgr).Value
            SystemStatusNode = DomResult.SelectSingleNode("//TemporaryRescue/Usb")
            If SystemStatusNode IsNot Nothing Then StatusInfo.TemporaryRescue.Usb = DomResult.SelectSingleNode("//TemporaryRescue/Usb/text()", NsMgr).Value

            ' Returns True whenever execution gets this far. Failures surface only as exceptions.
            Return True
        End Function
        ''' <summary>
        ''' 応答電文内の設定項目情報を設定項目(CAlert)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="Alert">取得した設定項目情報の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef Alert As DataObjectV67.Device.AdminSetting.Permanent.CAlert) As Boolean
            ' Copies the Alert section into the passed object. Every field is required and read
            ' with .Value directly, so the first missing one ends the method with False.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim AlertNode As Xml.XmlNode

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)
            '■■■Ver.3.12
            Try
                '--------------------------------------------------------
                '解析対象部分のみ取得する
                '--------------------------------------------------------
                AlertNode = DomResult.SelectSingleNode("//Alert")
                ' Without an Alert element, False is returned and Alert is left unchanged.
                If AlertNode Is Nothing Then
                    Return False
                End If
                '-------------------------------------------------------------------------
                '設定項目情報の取得
                '-------------------------------------------------------------------------
                Alert.Enable = DomResult.SelectSingleNode("//Alert/Enable/text()", NsMgr).Value
                ' ReportAddress and ReportTime are stored as raw text. If ReportAddress is
                ' missing, Enable has already been overwritten when False is returned.
                Alert.ReportAddress = DomResult.SelectSingleNode("//Alert/ReportAddress/text()", NsMgr).Value
                Alert.ReportTime = DomResult.SelectSingleNode("//Alert/ReportTime/text()", NsMgr).Value

                ' All ten ReportItem flags are required. The field order here decides which values
                ' are already written when a later flag is missing.
                Alert.ReportItem.Jam = DomResult.SelectSingleNode("//Alert/ReportItem/Jam/text()", NsMgr).Value
                Alert.ReportItem.JobDone = DomResult.SelectSingleNode("//Alert/ReportItem/JobDone/text()", NsMgr).Value
                Alert.ReportItem.Maintenance = DomResult.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", NsMgr).Value
                Alert.ReportItem.NoPaper = DomResult.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", NsMgr).Value
                Alert.ReportItem.NoStaple = DomResult.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", NsMgr).Value
                Alert.ReportItem.NoToner = DomResult.SelectSingleNode("//Alert/ReportItem/NoToner/text()", NsMgr).Value
                Alert.ReportItem.OutputFull = DomResult.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", NsMgr).Value
                Alert.ReportItem.PunchDustFull = DomResult.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", NsMgr).Value
                Alert.ReportItem.ServiceCall = DomResult.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", NsMgr).Value
                Alert.ReportItem.UnCompletedJob = DomResult.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", NsMgr).Value

                ' True only when the section and all its fields are present.
                Return True
            Catch ex As Exception
                AlertNode = Nothing
            End Try
            ' Reached after a caught exception. The object holds every field assigned before the
            ' failing read.
            Return False
        End Function
        ''' <summary>
        '''応答電文解析処理
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef CopyConfiguration As DataObjectV67.Device.Address.CCopyConfiguration) As Boolean

            '-------------------------------------------------------------------------
            '変数宣言
            '-------------------------------------------------------------------------
            Dim DomResult As New Xml.XmlDocument
            ' Reads the two CopyProgramInfo values, MaxValue and Support, into the passed
            ' configuration. Both are required, and any failure inside the Try returns False.
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim ReadNode As Xml.XmlNode
            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)
            '--------------------------------------------------------
            '解析対象部分のみ取得する
            '--------------------------------------------------------
            ReadNode = DomResult.SelectSingleNode("//CopyProgramInfo")
            '-------------------------------------------------------------------------
            '応答電文内のコピープログラム最大数、サポート有無の取得
            '-------------------------------------------------------------------------
            Try

                ' The CopyProgramInfo node found above is not checked. With no such element, this
                ' lookup returns Nothing, .Value throws, and the Catch returns False.
                CopyConfiguration.MaxValue = DomResult.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", NsMgr).Value
                ' When only Support is missing, MaxValue has already been updated when False is
                ' returned.
                CopyConfiguration.Support = DomResult.SelectSingleNode("//CopyProgramInfo/Support/text()", NsMgr).Value

                Return True
            Catch ex As Exception

                ReadNode = Nothing
                ' False is returned from inside the Catch. Every path through the Try returns, so
                ' no statement follows it.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 応答電文内のPower情報を設定項目(Power)に設定する
        ''' </summary>
        ''' <param name="xmlMessage">応答電文(XML)</param>
        ''' <param name="MessageNamespace">メッセージ・ネームスペース</param>
        ''' <param name="Power">取得したPower情報の格納オブジェクト</param>
        ''' <returns>True：解析OK/False：解析NG</returns>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, _
                                ByVal MessageNamespace As String, _
                                ByRef Power As DataObjectV67.Device.AdminSetting.Permanent.CPower) As Boolean

            ' Unlike the other functions, this builds a new CPower by XML deserialization of the
            ' Power element and then replaces the caller's reference through ByRef. It does not
            ' copy values into the existing object.
            Dim DomResult As New Xml.XmlDocument
            Dim NsMgr As Xml.XmlNamespaceManager
            Dim PowerNode As Xml.XmlNode

            Dim xmlObj As Object
            ' A new XmlSerializer for CPower is built on every call, and it maps elements to
            ' members by CPower's own serialization layout.
            Dim deserializer As System.Xml.Serialization.XmlSerializer

            '-------------------------------------------------------------------------
            'パラメータ格納クラスを作成
            '-------------------------------------------------------------------------
            DomResult.XmlResolver = Nothing
            DomResult.LoadXml(xmlMessage)
            NsMgr = New Xml.XmlNamespaceManager(DomResult.NameTable)
            NsMgr.AddNamespace("m", MessageNamespace)
            '--------------------------------------------------------
            '解析対象部分のみ取得する
            '--------------------------------------------------------
            PowerNode = DomResult.SelectSingleNode("//Power")
            '▼▼▼2015.1：メッセージのパラメータ数が多いため、クラスでパース
            deserializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.CPower))
            ' OuterXml passes the first Power element with its subtree. When no Power element
            ' exists, PowerNode is Nothing and this line throws NullReferenceException to the
            ' caller. XmlSerializer raises InvalidOperationException when the XML does not match
            ' CPower's mapping, and that also propagates, since there is no Try.
            xmlObj = deserializer.Deserialize(New System.IO.StringReader(PowerNode.OuterXml))
            ' After a successful deserialization the caller's variable points to a new instance.
            ' Other references to the old object are not updated. Members absent from the Power
            ' element hold a newly constructed CPower's values, not the caller's earlier ones.
            If xmlObj IsNot Nothing Then
                '問題なくデシリアライズ出来たら値を反映
                Power = CType(xmlObj, DataObjectV67.Device.AdminSetting.Permanent.CPower)
                Return True
            End If
            ' False only when Deserialize returns Nothing, in which case the caller's Power
            ' reference is left as it was.
            Return False
        End Function

    End Class
End Namespace
