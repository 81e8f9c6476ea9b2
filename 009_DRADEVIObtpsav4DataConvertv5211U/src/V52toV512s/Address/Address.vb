' Converts address-book data from DataObjectV5211 objects into new or existing objects of the same
' DeviceAddress types: abbreviated entries, group entries and program keys. Abbreviated entries
' are copied field by field in ConvertItem. CreateCollection puts these copies into new objects,
' and MoveCollection puts them into existing slots of a destination list; both skip entries whose
' send mode is NotRegistered. The Convert overloads do not filter; they start from a
' SetDefault(True) object and fill it through CTransferByReflection or, for groups, by direct
' assignment. Every path sets EditFlag last, through CCommon.GetEditFlag, rather than copying it.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address

Namespace V52toV512s.Address

    ''' <summary>
    ''' 短縮登録の変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "Method"

        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DeviceAddress.CAbbrCollection) As DeviceAddress.CAbbrCollection
            ' Builds a new collection holding a fresh copy of each send-enabled source entry, kept
            ' in source order. Entries whose send mode is NotRegistered are dropped, so the result
            ' can be shorter than the source, and an empty source gives an empty collection.
            Dim dest As New DeviceAddress.CAbbrCollection
            Dim sourceItem As DeviceAddress.CAbbr

            For Each sourceItem In sourceList
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing makes ConvertItem allocate the destination; because a
                    ' literal is passed, only the returned object reaches the collection.
                    dest.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' コレクションの移動
        ''' </summary>
        ''' <param name="sourceList">コレクション(Source)</param>
        ''' <param name="destList">コレクション(Dest)</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>返還数</returns>
        ''' <remarks>EditFlagを見て州する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DeviceAddress.CAbbrCollection, _
                                              ByRef destList As DeviceAddress.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Writes edited source entries into reusable slots of destList and returns how many
            ' were written. Slots are the destList positions from intStartIndex onward whose
            ' EditFlag is Registered or NotRegistered. A source entry qualifies when its EditFlag
            ' is Appended, Modified or Deleted and its send mode is enabled. Example: destList has
            ' 5 items, intStartIndex is 2, and items 2 and 4 are Registered, so the slots are {2,
            ' 4}. With three qualifying sources, the first two overwrite items 2 and 4, and 2 is
            ' returned.
            Dim i As Integer
            Dim j As Integer
            ' Holds the slot positions found; j counts them, and the array stays Nothing until the
            ' first slot is found.
            Dim intIndex() As Integer = Nothing
            j = 0
            Dim intDestIndex As Integer = 0
            Dim sourceAddr As DeviceAddress.CAbbr

            With destList
                '差分位置の抽出
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only the edit flag decides whether a position is a slot; items with any
                        ' other flag are never overwritten.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.NotRegistered
                                ' Grows the array by one per slot, so intIndex(0 to j-1) lists the
                                ' slot positions in ascending order.
                                ReDim Preserve intIndex(j)
                                intIndex(j) = i
                                j = j + 1
                        End Select
                    Next

                    '差分がある場合
                    If j > 0 Then
                        '移動
                        For Each sourceAddr In sourceList
                            ' Source entries with any other EditFlag are skipped and use no slot.
                            Select Case sourceAddr.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, _
                                    CEnumDefine.EEditFlag.Modified, _
                                    CEnumDefine.EEditFlag.Deleted
                                    If IsEnableSendMode(sourceAddr) = True Then
                                        ' Once the free slots run out, the remaining edited
                                        ' source entries are not moved. The
                                        ' slot's existing object is overwritten in place.
                                        If intDestIndex >= j Then Exit For
                                        ' ConvertItem overwrites AbbrNo with the source's number,
                                        ' so the slot's own number is saved here and restored
                                        ' afterward. Each slot keeps the number of its position,
                                        ' while all other listed fields and the mapped EditFlag
                                        ' come from the source.
                                        Dim strAbbrNo As String = .Item(intIndex(intDestIndex)).AbbrNo
                                        ConvertItem(sourceAddr, .Item(intIndex(intDestIndex)))
                                        .Item(intIndex(intDestIndex)).AbbrNo = strAbbrNo
                                        intDestIndex = intDestIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of source entries actually moved, which is never more than the number of
            ' slots found.
            Return intDestIndex

        End Function

        ''' <summary>
        ''' 送信が有効かどうかを取得する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DeviceAddress.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every
            ' other mode; CreateCollection and MoveCollection use it to skip unregistered entries.
            With source
                Select Case .WhatIsMySendMode()
                    Case CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered
                        Return False
                    Case Else
                        Return True
                End Select

            End With
        End Function


        ''' <summary>
        ''' CSourceからCDestに詰め替え
        ''' </summary>
        ''' <param name="source">詰め替え: CSource</param>
        ''' <param name="dest">詰め替え: CDest</param>
        ''' <returns>詰め替え: CSource</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DeviceAddress.CAbbr, ByRef dest As DeviceAddress.CAbbr) As DeviceAddress.CAbbr
            ' Copies each listed setting of source into dest field by field and returns dest. When
            ' dest is Nothing, a new CAbbr is created and, being ByRef, the caller's variable then
            ' refers to it. Otherwise the existing object is updated in place, which
            ' MoveCollection relies on. Members not assigned here keep dest's current values.
            If dest Is Nothing Then dest = New DeviceAddress.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Each nested With block assigns leaf values into dest's existing sub-objects
                ' rather than replacing them, so SendConfiguration and its children must already
                ' exist on dest.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知モード
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '電子メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '電子メール情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'アドレス情報
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '電子メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BOXモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFax
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPAddressFax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'Webdav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAX
                With .FaxConfiguration
                    ' NetworkFaxMode is reached directly, so only its Model value is carried over
                    ' from that sub-object.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '共通情報
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '回線情報
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '21の場合、vと設定値が異なる
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            ' Reached only when the V34 modem flag is not off and ECM is off, so
                            ' that combination is not kept. Example: source IsV34ModemOFF=False
                            ' with IsEcmOFF=True gives dest IsEcmOFF=False. With
                            ' IsV34ModemOFF=True, IsEcmOFF is copied unchanged.
                            .IsEcmOFF = False
                        End If

                        '原稿サイズ検出
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'FAX送信
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '時刻指定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                ' Hour and Minute are copied as separate values with no range
                                ' check, so the destination gets whatever the source holds.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '解像度
                            With .ResolutionCapability
                                ' The source holds resolution capabilities as strings and the
                                ' destination as Booleans; ChengeBoolean converts them, so an
                                ' empty string reads as False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '用紙能力
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '圧縮能力
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied, and this
                ' also happens when MoveCollection overwrites an existing slot.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' idFax2k用のチェンジブーリアン
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string, or Nothing, which VB compares equal to an empty string, gives
            ' False. Any other text goes through CBool: "True", "False" and numeric text such as
            ' "0" or "1" convert, while other text raises InvalidCastException to the caller.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="sourceList">設定: CAbbrCollection</param>
        ''' <returns>取得: CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DeviceAddress.CAbbrCollection) As DeviceAddress.CAbbrCollection
            ' Unlike CreateCollection, converts every source entry with no send-mode filter, so
            ' the result always has the same count and order as the source.
            Dim dest As New DeviceAddress.CAbbrCollection
            Dim source As DeviceAddress.CAbbr

            For Each source In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="source">設定: CAbbr</param>
        ''' <returns>取得: CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CAbbr) As DeviceAddress.CAbbr
            ' Starts from a SetDefault(True) object, so any member not filled by the transfer
            ' keeps its default value.
            Dim dest As New DeviceAddress.CAbbr

            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer so that the mapped flag replaces whatever EditFlag the
            ' transfer left in place.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class

    ''' <summary>
    ''' グループ登録の変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

#Region "Method"

        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="sourceList">設定: CGroupAbbrCollection</param>
        ''' <returns>取得: CGroupAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DeviceAddress.CGroupAbbrCollection) As DeviceAddress.CGroupAbbrCollection
            ' Converts each group entry in source order with no filtering, so counts match.
            Dim dest As New DeviceAddress.CGroupAbbrCollection
            Dim source As DeviceAddress.CGroupAbbr

            For Each source In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="source">設定: CGroupAbbr</param>
        ''' <returns>取得: CGroupAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CGroupAbbr) As DeviceAddress.CGroupAbbr
            ' Assigns the group fields directly over a SetDefault(True) object instead of using
            ' the reflection transfer used for CAbbr and CProgramKey.
            Dim dest As New DeviceAddress.CGroupAbbr

            dest.SetDefault(True)

            '短縮No
            dest.GroupAbbrNo = source.GroupAbbrNo
            '名称
            dest.Name = source.Name
            '送信グループ
            dest.SendGroup = source.SendGroup
            '短縮番号List
            dest.AbbrNoList = New CAbbrNoList
            ' Each number string is added to a new CAbbrNoList in the same order, so the result
            ' does not share the source's list object.
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            'Model
            dest.Model = source.Model

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class

    ''' <summary>
    ''' PROGRAM KEY ?
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

#Region "Method"

        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="sourceList">設定: CProgramKeyCollection</param>
        ''' <returns>取得: CProgramKeyCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DeviceAddress.CProgramKeyCollection) As DeviceAddress.CProgramKeyCollection
            ' Converts each program key in source order with no filtering, so counts match.
            Dim dest As New DeviceAddress.CProgramKeyCollection
            Dim source As DeviceAddress.CProgramKey

            For Each source In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 変換実行
        ''' </summary>
        ''' <param name="source">設定: CProgramKey</param>
        ''' <returns>取得: CProgramKey</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CProgramKey) As DeviceAddress.CProgramKey
            ' Follows the same sequence as CAbbr.Convert: defaults first, then
            ' CTransferByReflection.Transfer, then EditFlag mapped through GetEditFlag last.
            Dim objDest As Object
            Dim dest As New DeviceAddress.CProgramKey

            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class

End Namespace
