' Converts V54 address book entries (CAbbr) into the V66 model in two ways. ConvertItem copies
' each field by hand, into either a fresh object or an existing one. CreateCollection uses it to
' build a new list of only the entries whose send mode IsEnableSendMode accepts. MoveCollection
' uses it to overwrite existing V66 slots flagged Appended or Deleted, keeping each slot's own
' AbbrNo. Convert instead starts from a SetDefault(True) object and copies matching members
' through CTransferByReflection, with no send-mode filter; every path remaps EditFlag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter


Namespace V54toV66.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V66 list in source order and skips entries that IsEnableSendMode rejects.
        ''' EditFlag is not checked here, so an entry with any flag is converted if its send mode is
        ''' accepted. An empty source gives an empty list, and each entry passes Nothing as dest so
        ''' ConvertItem creates a new object for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            Dim retList As DataObjectV66.Device.Address.CAbbrCollection = New DataObjectV66.Device.Address.CAbbrCollection()

            For Each item As DataObjectV54.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(item) = True) Then
                    retList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Writes qualifying source entries into existing destList slots instead of adding new
        ''' entries, and returns how many slots were written. Example: intStartIndex is 2
        ''' and slots 2 to 5 are flagged Added, Original, Deleted, Added. The targets are then 2, 4
        ''' and 5, two qualifying source entries fill slots 2 and 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            'ソース側のカウント
            Dim i As Integer = 0

            'デスト側のカウント
            Dim destCount As Integer = 0

            'デフォルト値を設定する配列
            Dim defaultTargetArray As Integer() = Nothing

            'デフォルトにするアドレス帳件数をカウント
            Dim intSetDefaultCount As Integer = 0

            '----------------------------------------------------------
            '最大3回（FAX,SMB,IP-Faxすべて同時にない）の走査で処理可能
            '処理の都合上アドレス帳件数分の配列を確保
            '----------------------------------------------------------
            If (intStartIndex <= (destList.Count - 1)) Then

                'デフォルト値がセットされた場所を検索
                For i = intStartIndex To destList.Count - 1
                    ' Only Appended and Deleted slots become targets, and their indexes are
                    ' gathered in ascending order so source items fill them front to back. If
                    ' intStartIndex is past the last slot, this scan never runs and 0 is returned.
                    Select Case destList(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve grows the array by one per target and keeps the
                            ' earlier indexes, so after the scan its length equals
                            ' intSetDefaultCount. With no targets it stays Nothing, which is why
                            ' the block below is skipped when the count is 0.
                            ReDim Preserve defaultTargetArray(intSetDefaultCount)
                            defaultTargetArray(intSetDefaultCount) = i
                            intSetDefaultCount = intSetDefaultCount + 1
                        Case Else
                            'Nop.
                    End Select
                Next

                If (intSetDefaultCount > 0) Then
                    'デフォルトにする件数がある場合のみ処理を行う
                    '上記で検索したの場所にデフォルト値をセット
                    For Each item As DataObjectV54.Device.Address.CAbbr In sourceList
                        'FaxAddressNoが空文字、ディレクトリのアドレス帳はコピーしない
                        Select Case item.EditFlag
                            ' A source entry needs one of these flags and a sendable mode to take
                            ' a slot. Once every slot is filled, the remaining items are not
                            ' moved.
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Items that fail the flag or send-mode test take no slot, so
                                ' destCount advances only when a slot is written and the returned
                                ' count equals the number of slots overwritten. The capacity check
                                ' comes after this filter, so the loop ends at the first
                                ' qualifying item that finds no slot left.
                                If (IsEnableSendMode(item) = True) Then
                                    If destCount >= intSetDefaultCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and written back
                                    ' afterwards. For example, if slot 4 holds AbbrNo 7 and the
                                    ' source item holds 3, slot 4 ends up with the source's data
                                    ' but AbbrNo 7.
                                    Dim strAbbrNo As String = destList(defaultTargetArray(destCount)).AbbrNo
                                    ConvertItem(item, destList(defaultTargetArray(destCount)))
                                    destList(defaultTargetArray(destCount)).AbbrNo = strAbbrNo
                                    destCount = destCount + 1
                                End If

                            Case Else
                                'Nop.

                        End Select
                    Next
                End If
            End If
            ' This is 0 when intStartIndex is out of range, when no slot is Appended or Deleted,
            ' or when no source item qualifies.
            Return destCount
        End Function

        ''' <summary>
        ''' Accepts every send mode except NotRegistered, WebDav and IPAddressFax. Both
        ''' CreateCollection and MoveCollection use it to leave such entries out of the converted
        ''' data.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV54.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV54.Device.Common.CEnumDefine.SendModeType.WebDav, _
                     DataObjectV54.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies fields one by one from source into dest, creating dest only when it is Nothing.
        ''' Because dest is ByRef, the caller's variable then also refers to the new object, which
        ''' is returned as well. No SetDefault is called, so any member not assigned below keeps the
        ''' value the new object or the reused MoveCollection slot already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If

            With dest
                ' This overwrites the entry-level AbbrNo; MoveCollection puts the slot's own
                ' number back after this call.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object rather than filled, and only
                ' ReferPossibleLevel comes from the source. UseReferLicence is always "Level" and
                ' ReferGroupNo always "0", whatever the source held.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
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
                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, copied from the source's
                        ' AddressInfo and separate from the entry-level AbbrNo set above.
                        ' MoveCollection restores only the entry-level one.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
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
                                ' The V54 resolution flags are strings and the V66 ones are
                                ' Boolean, so each goes through ChengeBoolean, where an empty
                                ' string becomes False.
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
                'EditFlagの再設定
                .EditFlag = UnityToUnity.V54toV66.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' By now EditFlag holds GetEditFlag's mapping of the source flag. In MoveCollection, a
            ' slot's Appended or Deleted flag is therefore replaced by the source entry's mapped
            ' flag.
            Return dest
        End Function
        ''' <summary>
        ''' 文字列 ⇒ Bool型
        ''' </summary>
        ''' <param name="strParam">ヌル許容の文字列</param>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, comparing Nothing with "" using = gives True, so a null string also returns
            ' False and never reaches CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text such as
                ' "1", which gives True, or "0", which gives False. Any other text makes CBool
                ' throw InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry in order with the reflection-based Convert. Unlike CreateCollection
        ''' it applies no send-mode filter, so the result has as many entries as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            'アドレス帳リストを用意する
            Dim lst As New DataObjectV66.Device.Address.CAbbrCollection()

            For Each item As DataObjectV54.Device.Address.CAbbr In sourceList
                lst.Add(Convert(item))
            Next
            Return lst
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            Dim abbr As DataObjectV66.Device.Address.CAbbr = New DataObjectV66.Device.Address.CAbbr()

            ' Defaults are set first, so any member that Transfer does not fill keeps its
            ' SetDefault value.
            abbr.SetDefault(True)

            ' Transfer is handed dest, an Object reference to the same instance as abbr. Because
            ' abbr is what gets returned, the result reflects what Transfer writes into that
            ' instance.
            Dim dest As Object = abbr

            Call CTransferByReflection.Transfer(source, dest)


            'EditFlagの再設定
            abbr.EditFlag = UnityToUnity.V54toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag was remapped after Transfer, so the mapped value replaces any EditFlag that
            ' Transfer copied.
            Return abbr
        End Function

    End Class
End Namespace
