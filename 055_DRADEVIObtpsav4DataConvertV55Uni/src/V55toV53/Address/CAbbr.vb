' Converts V55 abbreviated-address (Abbr) records into their V53 counterparts, either field by
' field or through a generic transfer. CreateCollection and MoveCollection both pass each source
' item through IsEnableSendMode and then ConvertItem, the explicit copier. CreateCollection builds
' a fresh V53 list, while MoveCollection overwrites existing V53 entries that are already marked
' Appended or Modified. The Convert overloads take a separate route that keeps every item, starts
' each from SetDefault(True) and hands copying to CTransferByReflection.Transfer. All paths finish
' by mapping EditFlag through Common.CCommon.GetEditFlag.
#Region " Option & Import "

Option Strict On
Option Explicit On

Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

#End Region

Namespace V55toV53.Address

    ''' <summary>
    ''' Holds only shared methods and no fields, so no state carries over between calls and they may
    ''' be called in any order.
    ''' </summary>
    Public Class CAbbr

#Region " Public Method "

        ''' <summary>
        ''' Builds a new V53 list holding only the source items that IsEnableSendMode accepts, kept
        ''' in source order. Each item is freshly allocated by ConvertItem because Nothing is passed
        ''' as the destination; an empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V55.Device.Address.CAbbrCollection) As V53.Device.Address.CAbbrCollection

            Dim result As New V53.Device.Address.CAbbrCollection

            For Each sourceItem As V55.Device.Address.CAbbr In sourceList
                ' Items whose send mode is NotRegistered are dropped here, so the result can be
                ' shorter than sourceList.
                If (IsEnableSendMode(sourceItem)) Then
                    result.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Overwrites existing V53 entries in place rather than adding new ones. Destination items
        ''' from intStartIndex onward that are flagged Appended or Modified become slots, and
        ''' qualifying source items are converted into those slots in order. Returns the number of
        ''' slots filled, which is at most the number of slots and at most the number of qualifying
        ''' source items.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V55.Device.Address.CAbbrCollection, _
                                              ByRef destList As V53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                             ) As Integer

            Dim i As Integer
            Dim count As Integer
            ' Holds the destination indexes of the slots. It stays Nothing when no slot is found;
            ' count then stays 0, so the array is never read.
            Dim arrTarget() As Integer = Nothing
            Dim j As Integer

            '戻り値を返します。
            count = 0

            'ソースコレクションの自宅チェック結果用配列のカウンタ
            j = 0

            '書き込み先のコレクションをポインタに代入(※速度向上検証)
            With destList

                ' When intStartIndex is past Count - 1, nothing is written and 0 is
                ' returned. With Count 5 this means starts of 5 or more.
                If (intStartIndex <= (.Count - 1)) Then

                    'DB中、自宅フラグが自動かつユーザー設定済みのレコードのみを配列に入れます。
                    For i = intStartIndex To (.Count - 1)
                        ' Only Appended and Modified destination entries become slots; every other
                        ' flag leaves the entry untouched. Example: with Count 5 and start 1, if
                        ' entries 1, 3 and 4 are Appended or Modified, then arrTarget = {1, 3, 4}
                        ' and count is 3.
                        Select Case .Item(i).EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, so after the loop its
                                ' length always equals count.
                                ReDim Preserve arrTarget(count)
                                arrTarget(count) = i
                                count += 1
                        End Select
                    Next

                    '配列が空でなければコレクションをアップデートします。
                    If (count > 0) Then
                        For Each sourceItem As V55.Device.Address.CAbbr In sourceList
                            ' Source items flagged Appended, Modified or Deleted qualify, unlike
                            ' the destination filter, which leaves out Deleted. Other source items
                            ' are skipped without using a slot.
                            Select Case sourceItem.EditFlag
                                Case V55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     V55.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    '送信モードに対応する相手先のみコレクションに追加します。
                                    If (IsEnableSendMode(sourceItem)) Then
                                        ' Stops once every slot is filled. In the example, a
                                        ' fourth qualifying source item finds j = 3 = count and
                                        ' the loop ends, so any further source items are ignored.
                                        If j >= count Then Exit For
                                        '戻り値のカウンタをインクリメントします。
                                        ConvertItem(sourceItem, .Item(arrTarget(j)))
                                        ' ConvertItem above writes the source values into the
                                        ' destination entry at arrTarget(j). Advancing j moves to
                                        ' the next slot and also counts how many slots have been
                                        ' filled.
                                        j += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns j, not count: it is the number of slots actually written, so it is smaller
            ' than count when fewer source items qualify. It is 0 when intStartIndex is past the
            ' end or no slot matched.
            Return j

        End Function

        '   2009/01/23  not support by G module
        Private Shared Function IsEnableSendMode(ByVal source As V55.Device.Address.CAbbr) As Boolean

            ' Decides by WhatIsMySendMode alone: NotRegistered gives False, and every other value,
            ' whether listed below or not, gives True.
            Select Case source.WhatIsMySendMode

                Case V55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case V55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case V55.Device.Common.CEnumDefine.SendModeType.Fax, _
                     V55.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     V55.Device.Common.CEnumDefine.SendModeType.SipFax, _
                     V55.Device.Common.CEnumDefine.SendModeType.Box, _
                     V55.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return True

                Case Else
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' Program Key(Abbr)のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As V55.Device.Address.CAbbr, _
                                                     ByRef dest As V53.Device.Address.CAbbr _
                                                    ) As V53.Device.Address.CAbbr

            ' Copies every field explicitly into dest, allocating a new V53 item only when dest is
            ' Nothing. Returns dest, so callers can use either the ByRef argument or the result.
            ' Nested objects other than ReferLicence (SendConfiguration, FaxConfiguration and
            ' their children) are written through what dest's properties return, so those values
            ' must not be Nothing or the assignments throw NullReferenceException.
            If (dest Is Nothing) Then
                dest = New V53.Device.Address.CAbbr
            End If


            'バージョン依存項目ではない部分をコピーします。
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object rather than copied.
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and only
                ' ReferPossibleLevel comes from the source, so the source's group number and mode
                ' are discarded.
                .ReferLicence = New V53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    'Notification Mode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'Email Mode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    'TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'EmaiilMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'Ftp Server Mode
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

                        'Smb Mode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Box Mode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax Mode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax Mode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'Sip Fax Mode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IP Address Fax Mode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDav Mode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                'Fax Configuration
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'Comm Line
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'In Out Side
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'Timer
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

                    'IFax
                    With .IfaxMode

                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'Resolution Capability
                            With .ResolutionCapability

                                ' The resolution flags are strings on the V55 side and Booleans on
                                ' V53, so each passes through ChengeBoolean; an empty source
                                ' string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'PaperCapability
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

                'EditFlag項目
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            ' The returned object is the same instance that dest refers to after the call.
            Return dest
        End Function

        ''' <summary>
        ''' Turns a V55 string flag into a Boolean. An empty string returns False without parsing,
        ''' and because VB's = treats Nothing as equal to "", Nothing also returns False. Any other
        ''' value goes through CType, which accepts "True" or "False" in any letter case or a
        ''' numeric string (nonzero is True) and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return (False)
            End If
            Return (CType(strParam, Boolean))
        End Function

        ''' <summary>
        ''' Program Key(Abbr)のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V55.Device.Address.CAbbrCollection _
                                                ) As V53.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this adds every source item with no send-mode filter,
            ' producing one new V53 item for each source item in source order.
            Dim result As New V53.Device.Address.CAbbrCollection

            For Each sourceItem As V55.Device.Address.CAbbr In sourceList

                result.Add(Convert(sourceItem))
            Next

            Return result
        End Function

        Public Overloads Shared Function Convert(ByVal source As V55.Device.Address.CAbbr _
                                                ) As V53.Device.Address.CAbbr
            Dim Dest As New V53.Device.Address.CAbbr
            ' Starts from SetDefault(True), so any V53 member the transfer below does not set
            ' keeps the value SetDefault assigned.
            Dest.SetDefault(True)


            ' Copying is handed to CTransferByReflection.Transfer with Dest passed as Object. None
            ' of ConvertItem's explicit rules, such as the fixed ReferLicence values, are applied
            ' on this path.
            CTransferByReflection.Transfer(source, CObj(Dest))
            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag is the one
            ' that stays, whatever the transfer wrote there.
            Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return Dest
        End Function

#End Region

    End Class

End Namespace
