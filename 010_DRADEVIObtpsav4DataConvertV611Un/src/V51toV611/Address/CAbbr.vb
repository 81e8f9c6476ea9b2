' Converts V51 abbreviated-address entries into V611 ones along two paths. CreateCollection and
' MoveCollection use the field-by-field ConvertItem and keep only entries that pass
' IsEnableSendMode. CreateCollection builds a fresh collection, while MoveCollection writes into
' entries already in a V611 collection that carry an Appended or Registered flag. The Convert
' overloads instead start from SetDefault(True) defaults, copy through CTransferByReflection and
' keep every entry. Every path ends by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Common

Namespace V51toV611.Address
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollection 型設定データをコレクションに追加します
        ''' </summary>
        ''' <param name="sourceList">設定を追加するCollection</param>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            Dim dtlCollection As New DataObjectV611.Device.Address.CAbbrCollection
            ' Each kept item becomes a newly created V611 object, because ConvertItem is given
            ' Nothing. Items whose send mode is NONE or NotRegistered are dropped, and the rest
            ' keep their source order.
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    dtlCollection.Add(ConvertItem(source, Nothing))
                End If

            Next

            ' An empty sourceList, or one whose items all fail the send-mode check, yields an
            ' empty collection rather than Nothing.
            Return dtlCollection
        End Function

        ''' <summary>
        ''' CAbbrCollection 型設定データをコレクションに追記する
        ''' </summary>
        ''' <param name="sourceList">設定を追加するCollection</param>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing destList entries in place rather than appending, and returns how
            ' many were overwritten, which is never more than the number of matching destination
            ' slots. Example: destList has 5 items, intStartIndex is 2, and items 2, 3 and 4 are
            ' flagged Appended, something else and Registered, so slots 2 and 4 are recorded. If
            ' three source items qualify, the first goes into item 2, the second into item 4 and
            ' the third is skipped, so 2 is returned.
            Dim intCurrentIndex As Integer
            Dim intSendEditCount As Integer
            ' Grows by one element per recorded slot through ReDim Preserve. It stays Nothing when
            ' no slot matches, which is why the second loop is guarded by intSendEditCount.
            Dim intSendEditIndex() As Integer = Nothing
            intSendEditCount = 0
            ' Counts the source items written so far. It is also the next slot to fill and the
            ' return value.
            Dim intInsertIndex As Integer = 0

            With destList
                ' Nothing is written and 0 is returned unless at least one item lies at or after
                ' intStartIndex.
                If intStartIndex < .Count Then
                    ' Items before intStartIndex are never examined, so entries before it are left
                    ' untouched.
                    For intCurrentIndex = intStartIndex To .Count - 1
                        '追加されたアイテムか、今回の送信で出力されたアイテムが対象
                        Select Case .Item(intCurrentIndex).EditFlag
                            ' The empty Appended and Registered branches fall through to the
                            ' recording step below. Any other flag skips the item through Continue
                            ' For.
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intSendEditIndex(intSendEditCount)
                        intSendEditIndex(intSendEditCount) = intCurrentIndex
                        intSendEditCount += 1
                    Next

                    If intSendEditCount > 0 Then
                        ' The n-th source that is APPEND, EDIT or RESET and has an enabled send
                        ' mode goes into the n-th recorded slot. Such sources beyond the
                        ' recorded slots are not moved.
                        For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                            ' The source is tested with the V51 enumeration, which also admits
                            ' Modified, while the destination scan above accepted only the V611
                            ' Appended and Registered values. Source items with other flags are
                            ' ignored and do not use up a slot.
                            Select Case source.EditFlag
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(source) AndAlso intInsertIndex < intSendEditCount Then
                                        ' dest is not Nothing here, so ConvertItem writes into the
                                        ' existing destination object instead of creating one, and
                                        ' its return value is not needed.
                                        ConvertItem(source, .Item(intSendEditIndex(intInsertIndex)))
                                        intInsertIndex += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns 0 when intStartIndex is at or past destList.Count, when no slot matches, or
            ' when no source item qualifies.
            Return intInsertIndex
        End Function

        ''' <summary>SendMode対象チェック</summary>
        ''' <param name="source">データ</param>
        ''' <returns>対象かどうか。True:対象　False:非対象</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            ' Only NONE and NotRegistered make an item ineligible. Any other value returned by
            ' WhatIsMySendMode counts as eligible.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NONE, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '非対象
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>CAbbr型から変換を行う</summary>
        ''' <param name="source">旧オブジェクト</param>
        ''' <param name="dest">新オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            ' When dest is Nothing, a new object is created. Because dest is ByRef, the caller's
            ' variable is set to that object as well as it being returned.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object rather than copied. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0", so nothing else in the source ReferLicence is carried
                ' over.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Unlike ReferLicence, the nested SendConfiguration and FaxConfiguration objects
                ' are not replaced. Their fields are written into whatever instances dest already
                ' holds, so for a reused dest the unlisted fields keep their old values.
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
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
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
                                ' The V51 resolution capabilities are strings and the V611 ones
                                ' are Booleans, so each goes through ChengeBoolean, where an empty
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
                ' EditFlag is set last and is translated between the two enumerations rather than
                ' copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False. Anything else goes through CBool, so "True" or
        ''' "False" in any case and numeric strings such as "0" or "1" convert, while other text
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>変換を行う</summary>
        ''' <param name="sourceList">旧コレクション</param>
        ''' <returns>新コレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            Dim target As New DataObjectV611.Device.Address.CAbbrCollection
            ' Converts every item in order, with no send-mode or edit-flag filtering, unlike
            ' CreateCollection. An empty source gives an empty collection.
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                target.Add(Convert(source))
            Next
            Return target
        End Function
        ''' <summary>変換を行う</summary>
        ''' <param name="source">旧オブジェクト</param>
        ''' <returns>新オブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            Dim dest As New DataObjectV611.Device.Address.CAbbr
            ' SetDefault(True) runs first so that any property the reflection transfer leaves
            ' unset keeps its V611 default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer so that the mapped flag replaces whatever the transfer
            ' left in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
