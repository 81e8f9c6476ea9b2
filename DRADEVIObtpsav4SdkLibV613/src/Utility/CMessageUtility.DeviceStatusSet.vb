' Turns XML reply messages about device state and administrator settings into the SDK's data
' objects. Each shared Set method parses the given message text into its own XmlDocument with
' external resolution disabled, finds one section with XPath, and copies text-node values into the
' object or list passed ByRef, returning True on success. The methods share no state and need no
' call order. Elements read behind an IsNot Nothing check are optional, and unchecked reads throw
' when the element is absent. Most methods turn that exception into False, while SetDeviceStatus
' and SetPowerSetting let it reach the caller, as every method does for malformed XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Namespace Utility
    ''' <summary>共通メッセージユーティリティ</summary>
    Partial Public Class CMessageUtility

        ''' <summary>OpenAPIアプリケーションリスト取得設定を行う</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="OpenapiApplicationEntryList">OpenAPIアプリケーションリストリスト</param>
        ''' <returns>成功した場合Trueを返す</returns>
        Public Shared Function SetOpenapiApplicationEntryList( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef OpenapiApplicationEntryList As COpenapiApplicationEntryList) As Boolean


            ' Index is the loop position used to pick the matching text node out of the
            ' document-wide result lists below.
            Dim xmlDocument As New Xml.XmlDocument
            Dim Index As Integer = 0
            Dim OpenapiApplicationEntry As COpenapiApplicationEntry
            Dim xmlNode As Xml.XmlNode

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so text that is not well-formed XML throws an
            ' XmlException to the caller instead of returning False. With XmlResolver set to
            ' Nothing, loading does not fetch external DTDs or entities.
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            ' The prefix m is bound to the caller's namespace, but the XPath strings in this
            ' method name elements without a prefix, and unprefixed XPath names match only
            ' elements in no namespace.
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim OpenapiApplicationEntryNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//OpenapiApplicationEntry")

            Try
                '-------------------------
                '情報取得
                '-------------------------
                OpenapiApplicationEntryNodeList = xmlDocument.SelectNodes("//OpenapiApplicationEntry")
                ' SelectNodes returns an empty list rather than Nothing when nothing matches, so a
                ' message with no OpenapiApplicationEntry elements passes this check and the
                ' method returns True with an empty list.
                If OpenapiApplicationEntryNodeList Is Nothing Then Return False

                '画面情報生成
                OpenapiApplicationEntryList = New COpenapiApplicationEntryList
                ' Visits every OpenapiApplicationEntry in document order, wherever it sits in the
                ' tree.
                For Each node As Xml.XmlNode In OpenapiApplicationEntryNodeList
                    OpenapiApplicationEntry = New COpenapiApplicationEntry
                    ' The path starts with // and so searches the whole document, not just node,
                    ' and Item(Index) takes the match at the loop's position. With three entries,
                    ' the second pass (Index 1) takes the second Index text in document order. If
                    ' one entry has no Index text, each entry after it takes the next entry's
                    ' value, the last Item(Index) returns Nothing, Value throws, and the Catch
                    ' leads to False.
                    OpenapiApplicationEntry.Index = node.SelectNodes("//OpenapiApplicationEntry/Index/text()", namespaceMGR).Item(Index).Value
                    ' Name is paired by position the same way, separately from Index, so both
                    ' lists need exactly one text node per entry in the same order.
                    OpenapiApplicationEntry.Name = node.SelectNodes("//OpenapiApplicationEntry/Name/text()", namespaceMGR).Item(Index).Value

                    OpenapiApplicationEntryList.Add(OpenapiApplicationEntry)
                    ' Advancing once per entry makes the next pass read the next match in each
                    ' document-wide list.
                    Index += 1
                Next node

                Return True

            Catch ex As Exception
                OpenapiApplicationEntryNodeList = Nothing
            End Try

            ' Reached only through the Catch, after any exception while reading or assigning.
            Return False

        End Function

        ''' <summary>システム機器設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="SystemPermanentSetting">機器固有設定を返却する</param>
        ''' <returns></returns>
        Public Shared Function SetSystemSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef SystemPermanentSetting As CSystemPermanentSetting) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            Dim xmlNode As Xml.XmlNode

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            xmlNode = xmlDocument.SelectSingleNode("//System")

            Try
                '-------------------------
                '情報取得
                '-------------------------
                xmlNode = xmlDocument.SelectSingleNode("//System")
                ' A message without a System element is rejected before the object is touched. The
                ' passed object and its DeviceNameAddrSetting must already exist because values
                ' are written into them. A Nothing there throws, and the Catch turns that into
                ' False.
                If xmlNode Is Nothing Then Return False

                '画面情報生成
                xmlNode = xmlDocument.SelectSingleNode("//System/KeyMode/text()")
                If xmlNode IsNot Nothing Then
                    ' Each field is optional: an absent element, or one with no text, leaves the
                    ' property's current value unchanged, so the caller's object can end up mixing
                    ' new and old values.
                    SystemPermanentSetting.KeyMode = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlNode.Value
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return False

        End Function

        ''' <summary>ユビキタス印刷共通設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="UbiquitousPrintSetting">ユビキタス印刷利用設定を返却する</param>
        ''' <returns>成功した場合Trueを返す</returns>
        Public Shared Function SetUbiquitousPrintSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef UbiquitousPrintSetting As CUbiquitousPrintSetting) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            Dim Index As Integer = 0
            Dim MachineSetting As CMachineSetting
            Dim xmlNode As Xml.XmlNode
            Dim xmlNodeList As Xml.XmlNodeList

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint")

            Try
                '機器ユビキタス印刷情報設定取得
                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint")
                ' Returns False without touching the object when the message has no
                ' UbiquitousPrint element anywhere.
                If xmlNode Is Nothing Then Return False

                '文書蓄積機能利用設定を設定
                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    ' StorageFuncSetting, its DocDeleteTime and ClientFuncSetting are written in
                    ' place, so they must exist on the passed object. Each of the seven scalar
                    ' fields is optional and keeps its old value when missing.
                    UbiquitousPrintSetting.StorageFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DeleteAfterPrint/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DeleteAfterPrint = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/Time/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.Time = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/StorageFuncSetting/DocDeleteTime/AnyValue/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.StorageFuncSetting.DocDeleteTime.AnyValue = xmlNode.Value
                End If

                'クライアント機能利用設定機器固有設定を設定
                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Enable/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Enable = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/Protocol/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.Protocol = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//UbiquitousPrint/ClientFuncSetting/ConnectionTimeout/text()")
                If xmlNode IsNot Nothing Then
                    UbiquitousPrintSetting.ClientFuncSetting.ConnectionTimeout = xmlNode.Value
                End If

                'グループ設定
                '機器設定リスト初期化
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = Nothing
                ' On each pass that gets this far, the machine list is rebuilt from scratch, so
                ' machines from an earlier call do not carry over. A message with no MachineList
                ' leaves an empty collection.
                UbiquitousPrintSetting.GroupSetting.MachineSettingList = New CMachineSettingCollection
                xmlNodeList = xmlDocument.SelectNodes("//UbiquitousPrint/GroupSetting/MachineList/Machine")

                If xmlNodeList IsNot Nothing Then
                    For Each node As Xml.XmlNode In xmlNodeList
                        ' A new CMachineSetting per Machine keeps the entries independent. Reusing
                        ' one instance would put the same object in every list slot.
                        MachineSetting = New CMachineSetting()

                        'グループに登録されている機器のIndex、IPアドレスを取得
                        '機器IPアドレス設定を設定
                        xmlNode = node.SelectSingleNode("Index/text()", namespaceMGR)
                        If xmlNode IsNot Nothing Then
                            MachineSetting.Index = xmlNode.Value
                        End If

                        ' .//Address matches an Address at any depth below this Machine
                        ' element.
                        xmlNode = node.SelectSingleNode(".//Address/text()", namespaceMGR)
                        If xmlNode IsNot Nothing Then
                            MachineSetting.Address = xmlNode.Value
                        End If

                        ' Each Machine element adds one entry, even when neither Index nor Address
                        ' was found.
                        UbiquitousPrintSetting.GroupSetting.MachineSettingList.Add(MachineSetting)
                        Index += 1
                    Next node
                    Index = 0
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return False

        End Function

        ''' <summary>日時設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="SystemPermanentSetting">機器固有設定を返却する</param>
        ''' <returns></returns>
        Public Shared Function SetDateTimeSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef SystemPermanentSetting As CDateTimeSetting) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            Dim xmlNode As Xml.XmlNode

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            xmlNode = xmlDocument.SelectSingleNode("//DateTime")

            Try
                '-------------------------
                '情報取得
                '-------------------------
                xmlNode = xmlDocument.SelectSingleNode("//DateTime")
                ' No DateTime element means False with the object untouched. The parameter is
                ' named SystemPermanentSetting but holds a CDateTimeSetting. Its ComDateTime,
                ' TimeZone2 and SummerTime must already exist because values are assigned into
                ' them.
                If xmlNode Is Nothing Then Return False

                '画面情報生成
                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/Year/text()")
                If xmlNode IsNot Nothing Then
                    ' All eleven fields are optional. Each one found overwrites its property, and
                    ' each one missing keeps its old value.
                    SystemPermanentSetting.ComDateTime.Year = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/Month/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/Day/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/Hour/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/Minute/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = xmlNode.Value
                End If

                ' TimeZone2 sits under Time, while SummerTime further down is a sibling of Time
                ' directly under DateTime.
                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = xmlNode.Value
                End If

                xmlNode = xmlDocument.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If xmlNode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = xmlNode.Value
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return False

        End Function

        ''' <summary>操作禁止機能設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="OperationLevel">操作禁止機能設定を返却する</param>
        ''' <returns></returns>
        Public Shared Function SetOperationLevelSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef OperationLevel As COperationLevel) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            ' Loading happens with the declarations, before the namespace manager and the Try, so
            ' malformed XML throws to the caller.
            xmlDocument.LoadXml(xmlMessage)
            Dim ProtectCopyProgram As CProtectCopyProgram
            Dim xmlNodeList As Xml.XmlNodeList

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            Dim xmlNode As Xml.XmlNode = xmlDocument.SelectSingleNode("//OperationLevel")

            Try
                '-------------------------
                '情報取得
                '-------------------------
                xmlNode = xmlDocument.SelectSingleNode("//OperationLevel")
                ' An OperationLevel element anywhere in the message is required, and without it
                ' nothing is written.
                If xmlNode Is Nothing Then Return False

                '絞込み検索キー設定を設定
                OperationLevel.AddressLock = xmlDocument.SelectSingleNode("//OperationLevel/AddressLock/text()", namespaceMGR).Value

                'ジョブ削除禁止設定を設定
                OperationLevel.DeleteJobLock = xmlDocument.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", namespaceMGR).Value

                '宛先直接入力禁止設定を設定
                OperationLevel.DirectEditAddressLock2 = xmlDocument.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", namespaceMGR).Value

                ' The three reads above and the five after this block call Value directly. If any
                ' of those elements is missing or has no text, the read throws and the method
                ' returns False, and properties set before it keep their new values.
                ' FromAddressLock2 is one of only two optional fields.
                xmlNode = xmlDocument.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", namespaceMGR)
                If xmlNode IsNot Nothing Then
                    '差出人直接入力禁止を設定
                    OperationLevel.FromAddressLock2 = xmlNode.Value
                End If

                '変倍禁止機能設定を設定
                OperationLevel.MagnificationLock = xmlDocument.SelectSingleNode("//OperationLevel/MagnificationLock/text()", namespaceMGR).Value

                'オーバレイ禁止設定を設定
                OperationLevel.OverlayLock = xmlDocument.SelectSingleNode("//OperationLevel/OverlayLock/text()", namespaceMGR).Value

                'プライオリティジョブ変更禁止設定を設定
                OperationLevel.PriorityJobChangeLock = xmlDocument.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", namespaceMGR).Value

                'ユーザー認証時に自動登録禁止設定を設定
                OperationLevel.AuthDataRegisterLock = xmlDocument.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", namespaceMGR).Value

                'ユーザー機能の実行禁止設定を設定
                OperationLevel.ProgramFunctionByUser = xmlDocument.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", namespaceMGR).Value

                ' ChangeSynchronizedTrack is the second optional field. When it is absent, the
                ' property keeps its earlier value.
                xmlNode = xmlDocument.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", namespaceMGR)
                If xmlNode IsNot Nothing Then
                    '外部サーバー追尾設定の書込み禁止設定を設定
                    OperationLevel.ChangeSynchronizedTrack = xmlNode.Value
                End If

                ' With no ProtectCopyProgram elements this list is empty, so the method ends with
                ' an empty collection and True.
                xmlNodeList = xmlDocument.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                'プログラム機能禁止設定リストを設定
                OperationLevel.ProtectCopyProgramList = Nothing
                ' The collection is replaced, not appended to, so entries from an earlier call are
                ' dropped.
                OperationLevel.ProtectCopyProgramList = New CProtectCopyProgramCollection
                For Each node As Xml.XmlNode In xmlNodeList
                    ProtectCopyProgram = New CProtectCopyProgram
                    ' KeyNo and Lock are read relative to each ProtectCopyProgram, and both are
                    ' required. If either is missing, the exception stops the loop, the new
                    ' collection keeps only the earlier entries, and the method returns False.
                    ProtectCopyProgram.KeyNo = node.SelectSingleNode("KeyNo/text()", namespaceMGR).Value
                    ProtectCopyProgram.Lock = node.SelectSingleNode("Lock/text()", namespaceMGR).Value
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgram)
                Next node

                Return True
            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return False
        End Function

        ''' <summary>ストレージ情報を取得する</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="StorageInf">機器状態情報を返却する</param>
        ''' <returns>成功した場合Trueを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function SetStorageInf( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef StorageInf As DataObjectV613.Device.AdminInfo.CStorageInf) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            Dim HardDisk As CHardDisk
            Dim Ram As CRam

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim xmlNode As Xml.XmlNode
            Dim xmlNodeList As Xml.XmlNodeList

            'ディスク一覧取得
            Try
                ' Here the Storage check is inside the Try as well, so any failure after loading
                ' returns False from the Catch.
                xmlNode = xmlDocument.SelectSingleNode("//Storage")
                If xmlNode Is Nothing Then Return False
                Dim Index As Integer = 0
                StorageInf.HardDiskList = Nothing
                ' HardDiskList hangs directly on StorageInf, while RamList further down hangs on
                ' StorageInf.Storage. Both are replaced with new lists instead of being appended
                ' to.
                StorageInf.HardDiskList = New CHardDiskList
                xmlNodeList = xmlDocument.SelectNodes("//Storage/HardDiskList/HardDisk")

                ' Each disk's values come from document-wide lists. //HardDisk/Name matches every
                ' HardDisk in the message, not only those under Storage/HardDiskList, and
                ' Item(Index) takes the one at the loop's position. With two disks, the second
                ' pass reads Item(1) of each list. A disk without Size or Used makes that list
                ' shorter, so a later Item returns Nothing and Value throws.
                For Each node As Xml.XmlNode In xmlNodeList
                    HardDisk = New CHardDisk

                    'ディスク名称取得
                    HardDisk.Name = node.SelectNodes("//HardDisk/Name/text()", namespaceMGR).Item(Index).Value
                    'ディスク容量取得
                    HardDisk.Size = node.SelectNodes("//HardDisk/Size/text()", namespaceMGR).Item(Index).Value
                    'ディスク使用容量
                    HardDisk.Used = node.SelectNodes("//HardDisk/Used/text()", namespaceMGR).Item(Index).Value

                    'リストに追加
                    StorageInf.HardDiskList.Add(HardDisk)
                    Index += 1
                Next node
                ' The reset is required because the RAM loop reuses Index as its position. With
                ' two disks Index ends at 2, and without the reset the first Ram would read
                ' Item(2), the third Size match in the message.
                Index = 0

                'メモリー情報取得
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New CRamList
                xmlNodeList = xmlDocument.SelectNodes("//Storage/RamList/Ram")

                For Each node As Xml.XmlNode In xmlNodeList
                    Ram = New CRam

                    ' The double slash after Ram matches Size at any depth under a Ram. The whole
                    ' path is again evaluated from the document root, so Item(Index) pairs the Nth
                    ' Ram with the Nth match.
                    Ram.Size = node.SelectNodes("//RamList/Ram//Size/text()", namespaceMGR).Item(Index).Value
                    Ram.StorageType = node.SelectNodes("//RamList/Ram//StorageType/text()", namespaceMGR).Item(Index).Value
                    Ram.Used = node.SelectNodes("//RamList/Ram//Used/text()", namespaceMGR).Item(Index).Value

                    StorageInf.Storage.RamList.Add(Ram)
                    Index += 1
                Next node

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
            ' Reached when both loops finish, including when either list is empty.
            Return True
        End Function

        ''' <summary>機器状態をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="StatusInfo">機器状態情報を返却する</param>
        ''' <returns>成功した場合Trueを返す</returns>
        Public Shared Function SetDeviceStatus( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef StatusInfo As CDeviceStatusInfo) As Boolean

            Dim xmlDocument As New Xml.XmlDocument

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            ' This method has no Try. Malformed XML or any missing required element throws to the
            ' caller, and the only value it ever returns is True.
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim xmlNode As Xml.XmlNode

            '印刷機能の状態設定を設定

            xmlNode = xmlDocument.SelectSingleNode("//PrinterStatus")
            ' The Status element is stored in State. Status and Detail are required for printer
            ' and scanner, as are the six SystemStatus flags and the three PowerStatus flags. A
            ' missing one, or one with no text, makes SelectSingleNode return Nothing and Value
            ' throw, leaving earlier properties already changed.
            StatusInfo.PrinterStatus.State = xmlDocument.SelectSingleNode("//PrinterStatus/Status/text()", namespaceMGR).Value
            StatusInfo.PrinterStatus.Detail = xmlDocument.SelectSingleNode("//PrinterStatus/Detail/text()", namespaceMGR).Value

            '読み取り機能の状態を設定
            xmlNode = xmlDocument.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDocument.SelectSingleNode("//ScannerStatus/Status/text()", namespaceMGR).Value
            StatusInfo.ScannerStatus.Detail = xmlDocument.SelectSingleNode("//ScannerStatus/Detail/text()", namespaceMGR).Value

            '機器の各種状態を設定
            xmlNode = xmlDocument.SelectSingleNode("//SystemStatus")
            StatusInfo.SystemStatus.AdminMode = xmlDocument.SelectSingleNode("//SystemStatus/AdminMode/text()", namespaceMGR).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDocument.SelectSingleNode("//SystemStatus/DeviceLock/text()", namespaceMGR).Value
            StatusInfo.SystemStatus.Interrupt = xmlDocument.SelectSingleNode("//SystemStatus/Interrupt/text()", namespaceMGR).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDocument.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", namespaceMGR).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDocument.SelectSingleNode("//SystemStatus/ServiceMode/text()", namespaceMGR).Value
            StatusInfo.SystemStatus.TwainLock = xmlDocument.SelectSingleNode("//SystemStatus/TwainLock/text()", namespaceMGR).Value

            xmlNode = xmlDocument.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = xmlDocument.SelectSingleNode("//PowerStatus/SubPower/text()", namespaceMGR).Value
            StatusInfo.PowerStatus.Sleep = xmlDocument.SelectSingleNode("//PowerStatus/Sleep/text()", namespaceMGR).Value
            StatusInfo.PowerStatus.LowPower = xmlDocument.SelectSingleNode("//PowerStatus/LowPower/text()", namespaceMGR).Value

            '各種Warning緊急退避情報の状態を設定
            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray1")
            ' Each of the eighteen TemporaryRescue entries is optional: the element is checked
            ' first, and only then its text is read. An element that is present but empty, such as
            ' an empty Tray1, passes the check yet has no text node, so Value throws to the
            ' caller.
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray1/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray2")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray2/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray3")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray3/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray4")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDocument.SelectSingleNode("//TemporaryRescue/Tray4/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Lct")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xmlDocument.SelectSingleNode("//TemporaryRescue/Lct/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/IrEdh")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDocument.SelectSingleNode("//TemporaryRescue/IrEdh/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/ManualTray")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDocument.SelectSingleNode("//TemporaryRescue/ManualTray/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDocument.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Adf")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xmlDocument.SelectSingleNode("//TemporaryRescue/Adf/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Hdd")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xmlDocument.SelectSingleNode("//TemporaryRescue/Hdd/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDocument.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Punch")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xmlDocument.SelectSingleNode("//TemporaryRescue/Punch/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/PZFolder")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDocument.SelectSingleNode("//TemporaryRescue/PZFolder/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Folder")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xmlDocument.SelectSingleNode("//TemporaryRescue/Folder/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Fax")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xmlDocument.SelectSingleNode("//TemporaryRescue/Fax/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Network")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xmlDocument.SelectSingleNode("//TemporaryRescue/Network/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Parallel")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xmlDocument.SelectSingleNode("//TemporaryRescue/Parallel/text()", namespaceMGR).Value
            End If

            xmlNode = xmlDocument.SelectSingleNode("//TemporaryRescue/Usb")
            If xmlNode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xmlDocument.SelectSingleNode("//TemporaryRescue/Usb/text()", namespaceMGR).Value
            End If

            ' Absent TemporaryRescue entries leave their properties unchanged.
            Return True

        End Function

        ''' <summary>アラート通知設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="Alert">アラート通知設定を返却する</param>
        ''' <returns>成功した場合True</returns>
        Public Shared Function SetAlertSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef Alert As CAlert) As Boolean

            Dim xmlDocument As New Xml.XmlDocument

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim xmlNode As Xml.XmlNode

            '機器アラート通知設定

            Try
                xmlNode = xmlDocument.SelectSingleNode("//Alert")
                ' Without an Alert element the method returns False before writing anything.
                If xmlNode Is Nothing Then Return False

                ' Enable, ReportAddress, ReportTime and all ten ReportItem flags are required. The
                ' first one missing or without text throws, the Catch turns that into False, and
                ' properties assigned before it keep their new values.
                Alert.Enable = xmlDocument.SelectSingleNode("//Alert/Enable/text()", namespaceMGR).Value

                'アラート通知レポートアドレスを設定
                Alert.ReportAddress = xmlDocument.SelectSingleNode("//Alert/ReportAddress/text()", namespaceMGR).Value

                'アラート通知時刻を設定
                Alert.ReportTime = xmlDocument.SelectSingleNode("//Alert/ReportTime/text()", namespaceMGR).Value

                'アラート通知項目を設定
                Alert.ReportItem.Jam = xmlDocument.SelectSingleNode("//Alert/ReportItem/Jam/text()", namespaceMGR).Value
                ' ReportItem is written in place, so it must already exist on the passed object.
                Alert.ReportItem.JobDone = xmlDocument.SelectSingleNode("//Alert/ReportItem/JobDone/text()", namespaceMGR).Value
                Alert.ReportItem.Maintenance = xmlDocument.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", namespaceMGR).Value
                Alert.ReportItem.NoPaper = xmlDocument.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", namespaceMGR).Value
                Alert.ReportItem.NoStaple = xmlDocument.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", namespaceMGR).Value
                Alert.ReportItem.NoToner = xmlDocument.SelectSingleNode("//Alert/ReportItem/NoToner/text()", namespaceMGR).Value
                Alert.ReportItem.OutputFull = xmlDocument.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", namespaceMGR).Value
                Alert.ReportItem.PunchDustFull = xmlDocument.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", namespaceMGR).Value
                Alert.ReportItem.ServiceCall = xmlDocument.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", namespaceMGR).Value
                Alert.ReportItem.UnCompletedJob = xmlDocument.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", namespaceMGR).Value

                Return True

            Catch ex As Exception
                xmlNode = Nothing
            End Try

            Return False

        End Function

        ''' <summary>コピー設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="CopyConfiguration">コピー設定を返却する</param>
        ''' <returns>成功した場合Trueを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCopyConfiguration( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef CopyConfiguration As CCopyConfiguration) As Boolean
            Dim xmlDocument As New Xml.XmlDocument

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim xmlNode As Xml.XmlNode

            'プログラムキー状態設定データを取得する

            xmlNode = xmlDocument.SelectSingleNode("//CopyProgramInfo")
            ' CopyProgramInfo is tested only through the two reads. When it is absent, both paths
            ' yield Nothing, Value throws, and the Catch returns False. The same happens when
            ' Support alone is missing, after MaxValue has already been written.
            Try
                '機器状態の情報をパースする
                '上限値を設定
                CopyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", namespaceMGR).Value
                'サポート状態を設定
                CopyConfiguration.Support = xmlDocument.SelectSingleNode("//CopyProgramInfo/Support/text()", namespaceMGR).Value
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>電源機器設定をセットする</summary>
        ''' <param name="xmlMessage">対象電文</param>
        ''' <param name="MessageNamespace">対象電文のネームスペース</param>
        ''' <param name="Power">電源機器設定を返却する</param>
        ''' <returns>成功した場合Trueを返す</returns>
        Public Shared Function SetPowerSetting( _
                ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef Power As CPower) As Boolean

            Dim xmlDocument As New Xml.XmlDocument

            '電文画面情報読み込み
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            '名前空間を登録
            Dim namespaceMGR As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMGR.AddNamespace("m", MessageNamespace)

            '読み込み開始
            Dim ItemdNode As Xml.XmlNode

            ' Here the whole Power element goes to XmlSerializer instead of being read field by
            ' field, with no Try. If no Power element exists, ItemdNode is Nothing and OuterXml
            ' throws to the caller. XmlSerializer reports content it cannot deserialize by
            ' throwing InvalidOperationException, which also reaches the caller.
            ItemdNode = xmlDocument.SelectSingleNode("//Power")
            Dim retObj As Object = Nothing
            Dim ser As Xml.Serialization.XmlSerializer = _
                New Xml.Serialization.XmlSerializer( _
                    GetType(CPower))
            ' OuterXml includes the Power element's own tags, so the serializer sees Power as the
            ' root element.
            retObj = ser.Deserialize(New IO.StringReader(ItemdNode.OuterXml))

            'NULLならエラーによりデシリアライズできない
            If retObj IsNot Nothing Then
                ' On success the caller's variable is replaced with the newly created CPower. The
                ' object passed in is not modified, unlike the fill-in-place methods above.
                Power = CType(retObj, CPower)
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
