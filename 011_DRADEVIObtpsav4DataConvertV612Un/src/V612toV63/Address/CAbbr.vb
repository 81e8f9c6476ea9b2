' Converts V612 CAbbr destination entries into V63 CAbbr entries in two styles. CreateCollection
' and MoveCollection screen each source entry with IsEnableSendMode and then call ConvertItem,
' which copies each field by hand. CreateCollection builds a new list. MoveCollection instead
' writes into the Appended or Modified slots of an existing V63 list, starting from a given index.
' The two Convert overloads use SetDefault plus CTransferByReflection and skip the send-mode
' check. Every path ends by mapping the edit flag through Common.CCommon.GetEditFlag.
Namespace V612toV63.Address
    Public Class CAbbr

#Region " Methods "

        ''' <summary>
        ''' 短縮宛先オブジェクトに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトリスト</param>
        ''' <returns>変換先オブジェクトリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
            ' The new list keeps source order but can be shorter than sourceList, because entries
            ' rejected by IsEnableSendMode are skipped rather than added; an empty source gives an
            ' empty list.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                ' The check reads the V612 entry's own send mode, so a rejected entry is dropped
                ' before any conversion work is done.
                If IsEnableSendMode(item) = False Then
                    Continue For
                End If
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V63 object, which is
                ' what gets added.
                destList.Add(ConvertItem(item, Nothing))
            Next item
            Return destList
        End Function

        ''' <summary>
        ''' 指定されたリストに指定された要素数以降の要素が存在する場合、変換先のリストに変換して格納する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換後データを格納する変数</param>
        ''' <param name="intStartIndex">先頭位置を示す配列要素番号</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection _
            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection _
            , ByVal intStartIndex As Integer _
        ) As Integer
            ' intCnt counts the source entries written into destList so far; it is both the
            ' position in arrTargetIdx for the next write and the method's return value.
            Dim i As Integer = 0
            Dim intCnt As Integer = 0
            Dim arrTargetIdx() As Integer = Nothing   '変換対象となるインデックス
            Dim intTargetCnt As Integer = 0      '変換対象となる件数
            '変換対象となるインデックスを確認
            With destList
                ' Nothing is scanned unless intStartIndex is at most Count - 1. Otherwise the
                ' method returns 0 and destList is left as it was.
                If (intStartIndex <= .Count - 1) Then
                    ' First pass: record, in ascending order, every index from intStartIndex
                    ' onward whose V63 entry is Appended or Modified; entries with any other flag
                    ' are never overwritten by this method.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            '追加、更新の場合のみ変換する
                            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The index array grows by one slot per hit, so after the loop it holds
                        ' exactly intTargetCnt indices and stays Nothing when there are none.
                        ReDim Preserve arrTargetIdx(intTargetCnt)
                        arrTargetIdx(intTargetCnt) = i
                        intTargetCnt += 1
                    Next
                    '変換対象が存在する場合だけ処理を行う
                    If intTargetCnt > 0 Then
                        '変換元リストをループしてデータを生成
                        For Each Item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                            'Add、Update、MultiEditデータであれば上書き
                            Select Case Item.EditFlag
                                ' Second pass: source entries flagged Appended or Modified are
                                ' taken in list order; entries with any other flag fall through
                                ' the Select and use up no slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' A rejected send mode skips the entry without using a slot,
                                    ' so the next qualifying entry takes that slot. Example:
                                    ' indices {2, 4}, intTargetCnt 2, qualifying sources A, B, C
                                    ' with B rejected: A goes into index 2, C into index 4, and 2
                                    ' is returned. Because each recorded dest entry already
                                    ' exists, ConvertItem overwrites its fields in place.
                                    If IsEnableSendMode(Item) = False OrElse intCnt >= intTargetCnt Then
                                        Continue For
                                    End If

                                    '更新、追加情報
                                    ConvertItem(Item, .Item(arrTargetIdx(intCnt)))
                                    ' Advancing only after a conversion pairs the nth qualifying
                                    ' source entry with the nth recorded index. Qualifying source
                                    ' entries beyond the intTargetCnt slots are not moved.
                                    intCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is at most intTargetCnt. Zero means nothing was filled: intStartIndex was
            ' past the end, no Appended or Modified slot was found, or no source entry qualified.
            Return intCnt
        End Function

        ''' <summary>
        ''' SendMode相違整理
        ''' </summary>
        '''<param name="source">短縮情報</param>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr _
        ) As Boolean

            '31対応 V4初代では送信モードにLAN-FAXはないため
            'V3系で送信モードがLAN-FAX、Fax-IPアドレス／HDDファックスの短縮なら配信しない
            Select Case source.WhatIsMySendMode()
                ' Only these send modes are refused; any other mode reaches the Return True below.
                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.IPAddressFax _
                        , DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                        , DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function

        ''' <summary>
        ''' 短縮宛先に変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr

            ' When the caller passes Nothing, the new object is assigned back through the ByRef
            ' parameter as well as returned. When an existing object is passed, its fields are
            ' overwritten in place and that same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr
            End If
            With dest

                .AbbrNo = source.AbbrNo

                .Name = source.Name

                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the one sub-object replaced rather than filled. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0" whatever the source held.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here the nested With blocks write into sub-objects that dest already holds.
                ' Both dest's and source's SendConfiguration and FaxConfiguration trees must
                ' therefore be non-Nothing, or the member access throws. Each value is copied
                ' one-to-one from the matching path in the source.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With '.EmailMode

                    End With '.SendConfiguration.NotificationMode

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With '.SendConfiguration.EmailInfo

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With '.SendConfiguration.AddressInfo.EmailMode

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With '.SendConfiguration.AddressInfo.FtpServerMode

                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With '.SendConfiguration.AddressInfo.SmbMode

                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With '.SendConfiguration.AddressInfo.BoxMode

                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With '.SendConfiguration.AddressInfo.FaxMode

                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With '.SendConfiguration.AddressInfo.IfaxMode

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With '.SendConfiguration.AddressInfo.SipFaxMode

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With '.SendConfiguration.AddressInfo.IPAddressFaxMode

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With '.SendConfiguration.AddressInfo.WebDavMode

                        ' These AbbrNo and GroupAbbrNo values belong to AddressInfo and are
                        ' separate from the entry's own AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is kept and filled field by field rather than replaced with
                        ' a new object.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With '.SendConfiguration.AddressInfo

                End With '.SendConfiguration

                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With '.FaxConfiguration.FaxCommonMode.CommLine

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With '.FaxConfiguration.FaxCommonMode.InOutSide

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With '.FaxConfiguration.FaxCommonMode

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
                            End With '.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue

                        End With '.FaxConfiguration.FaxSendMode.Timer

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With '.FaxConfiguration.FaxSendMode

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V612 resolution flags are strings while the V63 ones are
                                ' Boolean. ChengeBoolean maps an empty string to False instead of
                                ' handing it to CBool.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With '.FaxConfiguration.IfaxMode.Capability.ResolutionCapability

                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With '.FaxConfiguration.IfaxMode.Capability.PaperCapability

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With '.FaxConfiguration.IfaxMode.Capability.Compression

                        End With '.FaxConfiguration.IfaxMode.Capability

                    End With '.FaxConfiguration.IfaxMode

                End With '.FaxConfiguration

                ' The edit flag is mapped through GetEditFlag rather than assigned directly,
                ' because the V612 and V63 flags are different enum types. In MoveCollection this
                ' replaces the Appended or Modified flag the slot had with the flag mapped from
                ' the source.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Turns a V612 string flag into Boolean. An empty string, or Nothing, which VB's = treats
        ''' as empty, gives False; any other value goes to CBool. So "True" gives True, "0" gives
        ''' False and "1" gives True, while text CBool cannot parse raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' 短縮宛先リストに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this overload converts every entry with no send-mode
            ' screening, so the result has the same count and order as sourceList.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next item

            Return destList

        End Function

        ''' <summary>
        ''' 短縮宛先管理に変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr

            ' Defaults are applied before the transfer, so values the transfer writes take
            ' precedence over them.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is assigned after the transfer, so dest ends up with the GetEditFlag
            ' mapping whatever the transfer wrote to that member.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
