' Converts V63 address-book data into V74 objects: single entries (CAbbr), group entries
' (CGroupAbbr) and program keys (CProgramKey). CAbbr has three routes. Convert copies every entry
' by reflection after SetDefault. CreateCollection copies field by field through ConvertItem but
' drops entries whose send mode is NotRegistered. MoveCollection writes V63 entries over existing
' V74 items instead of appending them. ConvertItem is shared by CreateCollection and
' MoveCollection, and IsEnableSendMode is the filter both apply, while every route finishes an
' item by setting its EditFlag through GetEditFlag.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V63toV74.Address
    ''' <summary>
    ''' クラスCAbbrを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' クラスの情報をリストに変換のを行う。
        ''' </summary>
        ''' <param name="sourceList">変換前のリスト</param>
        ''' <returns>変換後にリスト返却する</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            '返り値の蓄積領域
            Dim dest As New DataObjectV74.Device.Address.CAbbrCollection

            ' Holds the ByRef target for ConvertItem, and it is reset to Nothing before each call
            ' so that ConvertItem builds a new object; without the reset ConvertItem would refill
            ' the previous entry and the same instance would be added again.
            Dim destClass As DataObjectV74.Device.Address.CAbbr

            '１つずつ変換を行い、dest配列に蓄積する
            For Each element As DataObjectV63.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are skipped, so the result can be
                ' shorter than sourceList; an empty source gives an empty collection.
                If IsEnableSendMode(element) Then
                    destClass = Nothing
                    dest.Add(ConvertItem(element, destClass))
                End If
            Next

            '返り値の返却
            Return dest

        End Function

        ''' <summary>
        ''' リストの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Overwrites, in order, the destList items from intStartIndex onward whose flag is
            ' Modified or Deleted. It uses converted V63 entries that are Registered, Appended or
            ' Modified and have a usable send mode, pairing the k-th such source entry with the
            ' k-th such target. Example: with targets at 2 and 4 and three eligible sources, the
            ' first two sources are written into items 2 and 4, then the loop stops and returns 2.
            ' Nothing is appended or removed.
            Dim intIndex As Integer
            ' Indices in destList of the items to overwrite, in ascending order; it stays Nothing
            ' when none are found and grows by one slot per hit through ReDim Preserve.
            Dim aryConvertTargetIndex() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            ' Counts the entries written so far, and serves both as the position in
            ' aryConvertTargetIndex and as the return value.
            Dim i As Integer = 0

            Dim sourceItem As DataObjectV63.Device.Address.CAbbr


            ' The scan runs only when intStartIndex <= Count - 1. With Count 5 and start 3, indices
            ' 3 and 4 are scanned. With start 4, index 4 is scanned.
            With destList

                '変換の必要があるアイテムを探す
                If intStartIndex <= .Count - 1 Then

                    '操作リストのうち、操作前からあったアイテムで、かつ変更が入ったデータを操作配列に蓄積
                    For intIndex = intStartIndex To .Count - 1

                        ' Only the V74 flags Modified and Deleted mark a slot as reusable; items
                        ' with any other flag are left untouched.
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve aryConvertTargetIndex(intTargetCount)
                                aryConvertTargetIndex(intTargetCount) = intIndex
                                intTargetCount += 1
                        End Select

                    Next intIndex


                    ' With no reusable slots the source list is never read and the function
                    ' returns 0, and the same holds when intStartIndex is past the end of
                    ' destList.
                    If intTargetCount > 0 Then

                        'アイテム変更処理を行う

                        ' 操作前のデータの数 (もとのデータ配列の数）分ループを行う
                        For Each sourceItem In sourceList

                            ' Only source entries flagged Registered, Appended or Modified are
                            ' candidates; any other flag skips the entry without using up a slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Same send-mode filter as CreateCollection; a rejected entry
                                    ' leaves i unchanged, so the next eligible entry takes the
                                    ' same slot, and once every slot is filled the loop exits and
                                    ' the remaining source entries are ignored.
                                    If IsEnableSendMode(sourceItem) Then
                                        'i番目の元のデータを移し変える
                                        If i >= intTargetCount Then Exit For
                                        ' ConvertItem copies the source AbbrNo over the item, so
                                        ' the item's own number is saved here and written back
                                        ' after the conversion; the slot keeps its number while
                                        ' every other field ConvertItem sets comes from the
                                        ' source.
                                        Dim strAbbrNo As String = .Item(aryConvertTargetIndex(i)).AbbrNo
                                        ' The existing item is passed rather than Nothing, so
                                        ' ConvertItem fills it in place: nested members that
                                        ' ConvertItem does not assign keep the item's previous
                                        ' values, and its EditFlag becomes the converted source
                                        ' flag.
                                        ConvertItem(sourceItem, .Item(aryConvertTargetIndex(i)))
                                        .Item(aryConvertTargetIndex(i)).AbbrNo = strAbbrNo

                                        i += 1
                                    End If

                            End Select

                        Next

                    End If

                End If

            End With

            ' Number of items overwritten, from 0 up to the count of Modified or Deleted items
            ' found from intStartIndex on.
            Return i

        End Function

        ''' <summary>
        ''' Get Category of SendModeType
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV63.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every
            ' other send mode.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' DataObjectV63の情報を、DataObjectV74の情報にコピーする
        ''' </summary>
        ''' <param name="source">変換元のアドレスファイリングオブジェクト</param>
        ''' <param name="dest">変換先のアドレスファイリングオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.Address.CAbbr, _
                                    ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr

            '引数チェック
            If dest Is Nothing Then
                ' When dest is Nothing a new instance is created and, because dest is ByRef, it is
                ' handed back to the caller's variable as well as returned; SetDefault is not
                ' called here, so unassigned properties keep the values the new instance starts
                ' with.
                dest = New DataObjectV74.Device.Address.CAbbr
            End If

            ' Values are copied member by member from the V63 object, and nested objects such as
            ' SendConfiguration and FaxConfiguration are written into the instances dest already
            ' holds rather than replaced, so those instances must exist on dest.
            With dest
                '番号
                .AbbrNo = source.AbbrNo

                '名称
                .Name = source.Name

                '検索キー
                .SearchKey = source.SearchKey

                '一般許可・制限
                .IsWellUse = source.IsWellUse

                '通信設定利用
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'Refer License
                .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
                ' ReferLicence is the one nested object replaced outright: UseReferLicence and
                ' ReferGroupNo get fixed values whatever the source holds, and only
                ' ReferPossibleLevel is carried over.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Only the members listed below are copied, and any other member of
                ' SendConfiguration on dest keeps its prior value, which matters when
                ' MoveCollection passes an existing item.
                With .SendConfiguration

                    '送信グループ番号
                    .SendGroup = source.SendConfiguration.SendGroup

                    '送信通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '文面設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '宛先種別
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        '送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'Email設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP設定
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

                        'SMB設定
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Boxモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FAX設定
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'I-FAX設定
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SIP設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPアドレスFaxモード設定
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDAV設定
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        '宛先番号
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        'グループアドレス帳のアドレス帳番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        'S/MIME設定
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' Covers the network fax model, the common fax options, the send mode with its
                ' timer, and the I-Fax capability block; as above, unlisted members of an existing
                ' dest are left as they were.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        'Fax送信許可・制限で指定された許可内容
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            '自動選択
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            'モデム(1～4)
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        '海外設定
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        'ECM設定
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        'V.34モデム設定
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            'IN・OUTサイド設定
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            '初期表示するサイド
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '原稿枚数設定
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        'チェック機能
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '送信モード
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        '蓄積送信/パスワードTX
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリングTX
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        '宛先確認
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'タイマー設定
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        'SUBコード
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'パスワードコード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode
                        With .Capability
                            'Scan to I-Faxの情報を蓄積
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' The V63 resolution values go through ChengeBoolean into the V74
                            ' Boolean properties, so an empty value becomes False.
                            With .ResolutionCapability
                                '解像度
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            With .PaperCapability
                                '用紙幅
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With

                '操作フラグの移行
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            ' Returns the same object that dest now refers to, so callers can use either the
            ' return value or their ByRef variable.
            Return dest

        End Function

        ''' <summary>
        ''' String型からBoolean型へ
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False; anything else goes through CBool, so "True" or "False"
            ' in any letter case or a numeric string converts ("0" gives False, "1" gives True),
            ' and any other text raises an InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換前のリスト</param>
        ''' <returns>変換後の配列</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            '返り値の蓄積領域
            Dim dest As New DataObjectV74.Device.Address.CAbbrCollection

            '１つずつ変換を行い、dest配列に蓄積する
            For Each element As DataObjectV63.Device.Address.CAbbr In sourceList
                ' Unlike CreateCollection, no send-mode filter is applied, so every source entry
                ' yields one V74 entry, in source order.
                dest.Add(Convert(element))
            Next

            '返り値の返却
            Return dest

        End Function

        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="source">変換前のクラス</param>
        ''' <returns>変換後のクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
            Dim dest As New DataObjectV74.Device.Address.CAbbr

            'プロパティの初期化
            dest.SetDefault(True)

            'コピーの実行
            Dim destObject As Object = dest
            ' Properties are copied by reflection rather than member by member as in ConvertItem,
            ' so the copied set depends on Transfer and ReferLicence does not get the fixed values
            ' ConvertItem assigns; dest points to the same instance as destObject and is what gets
            ' returned.
            CTransferByReflection.Transfer(source, destObject)

            '操作フラグの移行
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag was set just before this from GetEditFlag, which overrides whatever the
            ' reflection copy placed there.
            Return dest

        End Function


    End Class

    ''' <summary>
    ''' クラスGroupAbbrを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換前のリスト</param>
        ''' <returns>変換後の配列</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            '返り値の蓄積領域
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbrCollection

            '１つずつ変換を行い、dest配列に蓄積する
            For Each element As DataObjectV63.Device.Address.CGroupAbbr In sourceList
                ' One V74 entry per source entry, in source order, with no filtering.
                dest.Add(Convert(element))
            Next

            '返り値の返却
            Return dest

        End Function

        ''' <summary>
        ''' クラスGroupAbbrの変換を行う
        ''' </summary>
        ''' <param name="source">変換前の配列</param>
        ''' <returns>変換後の配列</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            ' Follows the same steps as the V62 group conversion: SetDefault, explicit field
            ' copies, a rebuilt number list and the source ReferLicence values, whereas
            ' CAbbr.ConvertItem assigns two of those values itself.
            Dim dest As New DataObjectV74.Device.Address.CGroupAbbr

            'プロパティの初期化
            dest.SetDefault(True)

            'コピーの実行

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh list filled string by string keeps the V74 entry from sharing the V63 list
            ' object, and an empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each ele As String In source.AbbrNoList
                dest.AbbrNoList.Add(ele)
            Next

            dest.Model = source.Model

            ' The ReferLicence values are written into the instance dest already holds, so that
            ' instance must exist; all three values come from the source unchanged.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '操作フラグの移行
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class

    ''' <summary>
    ''' クラスProgramKeyを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換前のリスト</param>
        ''' <returns>変換後の配列</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            '返り値の蓄積領域
            Dim dest As New DataObjectV74.Device.Address.CProgramKeyCollection

            '１つずつ変換を行い、dest配列に蓄積する
            For Each element As DataObjectV63.Device.Address.CProgramKey In sourceList
                ' Each source entry yields one V74 entry, in source order.
                dest.Add(Convert(element))
            Next

            '返り値の返却
            Return dest

        End Function

        ''' <summary>
        ''' 変換を行う
        ''' </summary>
        ''' <param name="source">変換前のクラス</param>
        ''' <returns>変換後のクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As New DataObjectV74.Device.Address.CProgramKey

            'プロパティの初期化
            dest.SetDefault(True)

            'コピーの実行
            destObject = dest
            ' Matching properties are copied by reflection into the instance dest also refers to,
            ' and EditFlag is then overwritten by GetEditFlag whatever Transfer copied into it.
            CTransferByReflection.Transfer(source, destObject)

            '操作フラグの移行
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function


    End Class

End Namespace
