' Converts V63 CAbbr address-book entries into V71 ones. CreateCollection and MoveCollection keep
' only entries that IsEnableSendMode accepts, and map them with ConvertItem. ConvertItem copies
' send, fax and internet-fax settings member by member and fixes the refer licence to a
' level-based setting. MoveCollection writes entries into free destination slots while keeping
' each slot's own AbbrNo. The two Convert overloads instead start from a defaulted V71 object,
' copy members through CTransferByReflection and apply no send-mode filter; all members are Shared
' and hold no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace V63toV71.Address
    ''' <summary>
    ''' 短縮番号関連データコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "アドレス帳データを変換する"

        ''' <summary>
        ''' アドレス帳データをコンバートする。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>変換したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As CAbbrCollection

            ' Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            ' than sourceList and positions need not line up.
            Dim destList As New CAbbrCollection

            For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                '送信可能なデータのみコンバートする
                If IsEnableSendMode(source) = True Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 空きの短縮番号へアドレス帳データを移動する
        ''' </summary>
        ''' <param name="sourceList">移動するアドレス帳</param>
        ''' <param name="destList">移動先のアドレス帳</param>
        ''' <param name="intStartIndex">検索を開始する位置</param>
        ''' <returns>移動した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Slots flagged Deleted or NotRegistered from intStartIndex on are treated as free.
            ' Example: destination flags [Registered, Deleted, Registered, NotRegistered] with
            ' intStartIndex 0 give free slots {1, 3}. Take source entries [Modified sendable,
            ' Registered not sendable, Appended sendable, Registered sendable]. The first and
            ' third fill slots 1 and 3, the loop stops at the fourth, and 2 is returned.
            Dim intIndex As Integer
            Dim intCount As Integer
            Dim intIndexList() As Integer = Nothing
            intCount = 0
            Dim intMoveCount As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    '空きの短縮番号を取得する
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The index list grows by one per free slot and stays in ascending
                                ' order, so free slots are filled front to back.
                                ReDim Preserve intIndexList(intCount)
                                intIndexList(intCount) = intIndex
                                intCount += 1
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Source entries are paired with free slots purely by the order of
                        ' qualifying entries. Entries flagged anything other than Registered,
                        ' Appended or Modified, or not accepted by IsEnableSendMode, take no slot.
                        For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    '送信可能なデータのみ移動する
                                    If IsEnableSendMode(source) = True Then
                                        ' ConvertItem writes into the free slot's existing object
                                        ' in place. The entry therefore keeps that slot's position
                                        ' in destList and its AbbrNo, and members ConvertItem does
                                        ' not assign keep the slot's earlier values.
                                        If intMoveCount >= intCount Then Exit For
                                        ' The slot's number has to be read before ConvertItem
                                        ' runs, because ConvertItem overwrites AbbrNo with the
                                        ' source entry's number.
                                        Dim strAbbrNo As String = .Item(intIndexList(intMoveCount)).AbbrNo
                                        ConvertItem(source, .Item(intIndexList(intMoveCount)))
                                        .Item(intIndexList(intMoveCount)).AbbrNo = strAbbrNo
                                        ' Counts only entries actually written, so the result is 0
                                        ' when no slot was free or intStartIndex was not below the
                                        ' destination count.
                                        intMoveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return intMoveCount

        End Function

        ''' <summary>
        ''' 送信可能な短縮番号か判定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV63.Device.Address.CAbbr) As Boolean
            ' Returns False only when the send mode converts to SendModeType.NotRegistered; every
            ' other send mode counts as sendable.
            Select Case CType(source.WhatIsMySendMode, SendModeType)
                Case SendModeType.NotRegistered, _
                     SendModeType.NotRegistered, _
                     SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 短縮アドレス帳をコンバートする
        ''' </summary>
        ''' <param name="source">アドレス帳</param>
        ''' <returns>コンバートしたアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr

            '短縮アドレス帳をコンバートする
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a Nothing variable receives the new object
                ' both in that variable and as the return value.
                dest = New DataObjectV71.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '端末の仕様変更に伴い固定値にする
                .ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
                ' The source's own licence type and group are not carried over: the new licence
                ' object always uses "Level" with group "0", and only the permitted level comes
                ' from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '転送設定を行う
                With .SendConfiguration
                    ' The nested With blocks write into sub-objects that dest already owns, so
                    ' those must exist on dest. Source must likewise have every nested object read
                    ' here.
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType


                    '宛先情報を設定する
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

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

                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' Inside AddressInfo, AbbrNo is the address info's own member and is
                        ' separate from the entry's AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting fields are set one by one on the existing
                        ' SmimeSetting object, while SmimeData is assigned directly from the
                        ' source's SmimeData.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        '暗号化メールのデータを設定する
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                With .FaxConfiguration
                    '機種名の設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '基本ファックス送信機能設定を行う
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '標準ファックス送信機能設定の設定を行う
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'インターネットファックス機能設定の設定を行う
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '解像度設定
                            With .ResolutionCapability
                                ' V63 gives resolution support as strings and V71 as Booleans, so
                                ' each value goes through ChengeBoolean, where an empty value
                                ' becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '用紙サイズ
                            With .PaperCapability
                                ' Paper width and compression flags are copied without
                                ' ChengeBoolean.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'MMR,MH,MR
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With


                ' The edit flag is translated last through Common.CCommon.GetEditFlag, from the
                ' V63 enumeration to the V71 one.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            '短縮アドレス帳を返す
            Return dest

        End Function

        ''' <summary>
        ''' Stringを変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic both an empty string and Nothing compare equal to "", so a missing
            ' value yields False instead of reaching CBool. Other text goes to CBool: "True" or
            ' "False" in any case and numeric text (nonzero is True) convert, and anything else
            ' throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' 短縮アドレス帳リストをコンバートする
        ''' </summary>
        ''' <param name="sourceList">アドレス帳</param>
        ''' <returns>コンバートしたアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As CAbbrCollection

            'アドレス帳リストをコンバートする
            Dim destList As New CAbbrCollection

            ' Unlike CreateCollection, this overload keeps every entry, including ones whose send
            ' mode is NotRegistered, so the output has the same count and order as sourceList.
            For Each source As DataObjectV63.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            '短縮アドレス帳リストを返す
            Return destList

        End Function

        ''' <summary>
        ''' 短縮アドレス帳をコンバートする
        ''' </summary>
        ''' <param name="source">アドレス帳</param>
        ''' <returns>コンバートしたアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr

            '短縮アドレス帳を新規作成する
            Dim dest As New DataObjectV71.Device.Address.CAbbr

            'デフォルトアドレス帳を生成する
            dest.SetDefault(True)

            '短縮アドレス帳をコンバートする
            CTransferByReflection.Transfer(source, CObj(dest))

            ' SetDefault(True) runs before the reflection transfer, so whatever it set stays in
            ' members the transfer does not write. The edit flag is assigned after the transfer,
            ' so the mapped V71 value replaces anything the transfer left in EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
