' Converts V55 address-book number entries (CAbbr) into their V54 counterparts. It can either
' build a new V54 collection or overwrite chosen slots of an existing one. CreateCollection and
' MoveCollection both drop entries that IsEnableSendMode rejects, and both map each entry through
' ConvertItem, which copies fields one by one and translates the edit flag with
' CCommon.GetEditFlag. MoveCollection writes into existing V54 objects instead of adding new ones,
' so it relies on the destination list already holding entries flagged Modified or Appended. The
' Convert overloads are a separate path that copies every entry without filtering, using
' reflection over defaulted V54 objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55toV54.Address
    Public Class CAbbr
        ''' <summary>アドレス帳番号リストの変換
        ''' </summary>
        ''' <param name="sourceList">アドレス帳番号元情報モデル集合</param>
        ''' <returns>アドレス帳番号情報モデル集合</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

            ' A fresh list is built, so entries are only appended, never merged. The output count
            ' equals the number of source entries that pass IsEnableSendMode, and an empty source
            ' gives an empty list.
            Dim destList As New DataObjectV54.Device.Address.CAbbrCollection
            'ベース項目 複数
            For Each source As DataObjectV55.Device.Address.CAbbr In sourceList

                'SendModeがSDのみ：送信不能 対象外
                If Not IsEnableSendMode(source) Then Continue For

                ' Passing Nothing makes ConvertItem allocate a new V54 object, so each added item
                ' is independent of any existing destination data.
                destList.Add(ConvertItem(source, Nothing))
            Next source

            Return destList

        End Function

        ''' <summary>アドレス帳番号リストの情報編集フラグが[編集]と[追加]をdestListに反映する。
        ''' </summary>
        ''' <param name="sourceList">アドレス帳番号情報元モデル集合</param>
        ''' <param name="destList">アドレス帳番号情報モデル集合</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>更新件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCnt As Integer
            Dim intMoveCnt As Integer
            Dim intEditCnt As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order. It stays
            ' Nothing until the first eligible slot is found, which is why it is only read after
            ' intMoveCnt has been checked.
            Dim intEditTargetList As Integer() = Nothing
            'プログラムキーは移送先なし

            '移送先のアドレス帳の情報編集フラグが[編集]と[追加]をリスト化
            intMoveCnt = 0
            intEditCnt = 0
            With destList
                ' A start index past the last item skips all work, and the method returns 0
                ' without touching destList.
                If intStartIndex <= .Count - 1 Then
                    For intCnt = intStartIndex To .Count - 1
                        ' Only slots whose V54 EditFlag is Modified or Appended become targets.
                        ' For example, with five items, intStartIndex 2, and those flags at
                        ' positions 2 and 4, the list becomes {2, 4} and intMoveCnt is 2.
                        Select Case .Item(intCnt).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve grows the array by one element per match and
                                ' keeps the earlier indexes, so its length always equals
                                ' intMoveCnt.
                                ReDim Preserve intEditTargetList(intMoveCnt)
                                intEditTargetList(intMoveCnt) = intCnt
                                intMoveCnt += 1
                            Case Else
                                Continue For
                        End Select
                    Next intCnt

                    '送信可能な情報総数だけLoop
                    If intMoveCnt > 0 Then
                        ' Sources are paired with targets by position: the first qualifying source
                        ' overwrites slot intEditTargetList(0), the next overwrites slot (1), and
                        ' so on. Sources flagged Add are never written here. Qualifying sources
                        ' beyond the collected slots are not written.
                        For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                            ' Source entries are matched on their V55 EditFlag, which comes from a
                            ' different enum than the V54 flag tested above.
                            Select Case source.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                                    'SendModeがSDのみ：送信不能 対象外
                                    If Not IsEnableSendMode(source) Then Continue For
                                    ' The send-mode filter runs before this bound test, so a
                                    ' rejected source never uses up a slot. With targets {2, 4},
                                    ' the first two sendable Registered, Modified or Deleted
                                    ' sources fill them, and the loop stops at the third.
                                    If intEditCnt >= intMoveCnt Then Exit For
                                    'ベース項目 複数
                                    ConvertItem(source, .Item(intEditTargetList(intEditCnt)))
                                    intEditCnt += 1
                            End Select
                        Next source
                    End If
                End If
            End With

            ' The result is the number of slots actually overwritten, from 0 to intMoveCnt. It is
            ' less than intMoveCnt when there are fewer qualifying sendable sources than collected
            ' slots.
            Return intEditCnt
        End Function

#Region "メソッド"

        ''' <summary>SendModeがSDのみの場合は送受信不能の為、true>>false</summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode is NotRegistered; every other value counts
            ' as sendable.
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>アドレス帳番号情報 単数 マッピング</summary>
        ''' <param name="source">アドレス帳番号情報元</param>
        ''' <param name="dest">アドレス帳番号情報</param>
        ''' <returns></returns>
        ''' <remarks>AbbrNo/Name/SearchKey/IsWellUse/EnableCommunicationSetting/ReferLicence/SendConfiguration/FaxConfiguration/EditFlag</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
            ' When called with Nothing, a new V54 object is made, and because dest is ByRef the
            ' caller's variable also receives it. Otherwise the given object is reused and its
            ' fields are overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than filled in, with UseReferLicence fixed to
                ' "Level" and ReferGroupNo fixed to "0". Only ReferPossibleLevel comes from the
                ' source, so the V55 group number and use setting are not carried over.
                .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration and its nested mode objects are not re-created here. Values
                ' are written into whatever objects dest already holds, so when dest is reused,
                ' any of its members not assigned below keep their previous values.
                .SendConfiguration.SendGroup = source.SendConfiguration.SendGroup
                .SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                .SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                .SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                .SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                .SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType
                With .SendConfiguration.AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    .FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                    .FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                    .FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                    .FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                    .FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                    .FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                    .FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                    .FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                    .SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                    .SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                    .SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                    .SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                    .BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                    .BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                    'Fax
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    'Ifax
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    'SipFax
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    'IPAddressFax
                    .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                    .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    'WebDavMode
                    .WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                    .WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                    .WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                    .WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                    .WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                    .WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                    .WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

                'FaxConfiguration

                With .FaxConfiguration
                    'Networkfax
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model 'v5.4では未使用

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
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The resolution flags are strings in V55 but Booleans in V54, so
                                ' each one goes through ChengeBoolean, where an empty value
                                ' becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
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

                ' The edit flag is translated by CCommon.GetEditFlag rather than copied, because
                ' V55 and V54 each declare their own EEditFlag enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' When dest was not Nothing, this is the same object the caller passed in.
            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB's = treats Nothing as
        ''' empty. Anything else goes to CBool: "1" or "True" give True, "0" or "False" give False,
        ''' and text that is neither boolean nor numeric raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>コレクションのアドレス帳番号情報の変換
        ''' </summary>
        ''' <param name="sourceList">アドレス帳番号情報元モデル集合</param>
        ''' <returns>アドレス帳番号情報モデル集合</returns>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted with no send-mode filter,
            ' so the count and order match the source.
            Dim destList As New DataObjectV54.Device.Address.CAbbrCollection

            For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next source

            Return destList
        End Function

        ''' <summary>アドレス帳番号情報の変換
        ''' </summary>
        ''' <param name="source">アドレス帳番号情報元</param>
        ''' <returns>アドレス帳番号情報</returns>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr
            Dim dest As New DataObjectV54.Device.Address.CAbbr

            ' SetDefault(True) runs before the transfer, so any member the transfer does not set
            ' keeps the value SetDefault gave it.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            ' The reflection transfer is given dest through an Object variable. EditFlag is
            ' assigned after it, so the version-mapped flag is the final value.
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region        'メソッド

    End Class
End Namespace
