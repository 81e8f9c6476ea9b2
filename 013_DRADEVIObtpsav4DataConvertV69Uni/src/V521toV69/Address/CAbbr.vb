' Converts abbreviated address book entries from the V521 data objects to the V69 ones in three
' ways. CreateCollection builds a new V69 collection from only the entries that IsEnableSendMode
' accepts, and makes each one by calling ConvertItem with no target. MoveCollection instead writes
' converted entries into V69 items that already exist in destList. It picks target slots by their
' edit flag and source entries by theirs. ConvertItem copies fields one by one and turns string
' resolution flags into Booleans through ChengeBoolean, while the Convert overloads fill defaults,
' copy by reflection and apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV69.Common

Namespace V521toV69.Address

    ''' <summary>
    ''' アドレス帳短縮(データタグ：Abbr)を変換するクラス
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' V4.2.1+ 変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) _
                                                As DataObjectV69.Device.Address.CAbbrCollection
            ' Each qualifying source gets its own new V69 item because ConvertItem is handed
            ' Nothing. An empty sourceList, or one where every entry fails IsEnableSendMode,
            ' yields an empty collection rather than Nothing.
            Dim Col As New DataObjectV69.Device.Address.CAbbrCollection
            For Each source As DataObjectV521.Device.Address.CAbbr In sourceList
                ' Entries whose send mode IsEnableSendMode rejects are dropped, so the result can
                ' be shorter than sourceList and positions in the two lists need not line up.
                If IsEnableSendMode(source) Then
                    Col.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return Col
        End Function

        ''' <summary>
        ''' V4.2.1+ 移動メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer


            '宛先の取得(Addされる場合)
            Dim addArray() As Integer = Nothing
            ' addArray holds destination indices, addCount how many there are, and currentAddIndex
            ' how many of them have been filled so far; addArray stays Nothing when no slot is
            ' found.
            Dim addCount As Integer = 0
            Dim currentAddIndex As Integer = 0

            With destList
                ' Slots are searched only from intStartIndex onward. This block runs only while
                ' intStartIndex is at or below the last index of destList; otherwise nothing is written
                ' and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' For example, with intStartIndex 2 and a six-item destList whose items at
                    ' indices 3 and 5 are flagged Appended and Modified, addArray becomes {3, 5}
                    ' and addCount becomes 2.
                    For i = intStartIndex To .Count - 1
                        ' Only items already flagged Appended or Modified in the V69 list can
                        ' receive data; an item with any other flag is never overwritten.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, and indices are
                                ' recorded in ascending order, so slots are filled front to back.
                                ReDim Preserve addArray(addCount)
                                addArray(addCount) = i
                                addCount = addCount + 1
                        End Select
                    Next

                    ' With no slot found, sourceList is not read at all and 0 is returned.
                    If addCount > 0 Then
                        For Each source As DataObjectV521.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                ' Unlike on the destination side, Deleted source entries also
                                ' qualify, so a deleted V521 entry is converted into a slot and
                                ' its edit flag passes through CCommon.GetEditFlag in ConvertItem.
                                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The send-mode check is the same one CreateCollection uses,
                                    ' so a rejected entry takes no slot and the next qualifying
                                    ' entry gets that slot instead.
                                    If IsEnableSendMode(source) AndAlso currentAddIndex < addCount Then
                                        ' Qualifying source entries beyond the recorded slots
                                        ' are not moved. For example, with slots 3 and 7
                                        ' recorded and three qualifying entries, the third
                                        ' entry is left.
                                        ConvertItem(source, .Item(addArray(currentAddIndex)))
                                        currentAddIndex = currentAddIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of slots filled.
            Return currentAddIndex
        End Function

        ''設定可能なモードかどうか
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode reports NotRegistered; every other send
            ' mode returns True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    'V69に存在しないパラメータ(内線FAX、外線FAX、非利用FAX)
                    Return False
                Case Else
                    Return True
            End Select
        End Function


        ''' <summary>
        ''' V4.2.1+ 短縮アドレス帳の変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV69.Device.Address.CAbbr) _
                                           As DataObjectV69.Device.Address.CAbbr

            ' With a Nothing target, a new V69 item is made, and because dest is ByRef the
            ' caller's variable then points to it. With an existing target, its fields are
            ' overwritten in place and the same object is returned.
            If dest Is Nothing Then dest = New DataObjectV69.Device.Address.CAbbr()
            ' Only ReferLicence is replaced by a new object below. SendConfiguration,
            ' FaxConfiguration and their nested parts are written through as they are, so they
            ' must already exist on dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '利用可能ユーザ
                .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence()
                ' The V69 licence is always set to "Level" with group number "0", whatever the
                ' source's UseReferLicence and ReferGroupNo hold; only ReferPossibleLevel is taken
                ' from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Everything under SendConfiguration is a one-to-one copy from the matching source
                ' path; no value is checked or transformed here, passwords included.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知方法
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'SMTPメッセージ設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        ' SendMode is copied as is, and every per-mode block below is filled
                        ' whichever mode it names.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Email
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

                        'Be
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPアドレスファクス
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' These two numbers sit inside AddressInfo and are separate from the
                        ' entry's own AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SMIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned in one step, while SmimeSetting above is copied
                        ' field by field into the existing dest object.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                '----------------------------------------------------------
                .FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                ' The fax settings are also copied one to one, except the iFax resolution flags,
                ' which the V521 side holds as strings.
                With .FaxConfiguration.FaxCommonMode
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

                With .FaxConfiguration.FaxSendMode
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

                With .FaxConfiguration.IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' For example, "1" becomes True, "0" becomes False and an empty string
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
                '----------------------------------------------------------

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
            ' The returned object is the same instance as dest, so CreateCollection adds the
            ' result directly while MoveCollection ignores it.
            Return dest
        End Function

        ''' <summary>
        ''' V4.2.1+ DB互換のために追加　0/1→Boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string also compares equal to "", so a missing value returns False
            ' too instead of reaching the conversion.
            If strParam = "" Then
                Return False
            End If
            ' Accepted input is "True" or "False" in any letter case, or a numeric string, where
            ' zero gives False and any other number True; other text throws InvalidCastException,
            ' which ConvertItem does not catch.
            Return CType(strParam, Boolean)

        End Function

        ''************************************************************************
        ''同一項目の変換（クラス構成に差異なし）
        ''************************************************************************

        ''' <summary>
        ''' V4.2.1 変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) _
                                                As DataObjectV69.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, with no send-mode filter,
            ' and entries keep their order.
            Dim Col As New DataObjectV69.Device.Address.CAbbrCollection
            For Each source As DataObjectV521.Device.Address.CAbbr In sourceList
                Col.Add(Convert(source))
            Next
            Return Col
        End Function

        ''' <summary>
        ''' V4.2.1短縮アドレス帳の変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) _
                                                As DataObjectV69.Device.Address.CAbbr

            Dim ret As New DataObjectV69.Device.Address.CAbbr()
            ' Defaults are set before the reflective copy, so any property the copy does not write
            ' keeps its default value.
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(ret, Object))
            ' EditFlag is assigned after the transfer, so the value from CCommon.GetEditFlag
            ' replaces whatever the copy left there.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

End Namespace
