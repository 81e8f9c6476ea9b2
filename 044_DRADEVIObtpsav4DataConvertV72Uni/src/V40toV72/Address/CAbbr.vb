' Converts V40 address book entries into V72 entries. CreateCollection builds a new V72 collection
' from each V40 entry that passes IsEnableSendMode. MoveCollection instead overwrites V72 entries
' already in the destination: it picks target slots by their V72 edit flag and feeds them eligible
' source entries chosen by their V40 edit flag. Both routes do the field-by-field copy through
' ConvertItem, which creates a V72 entry when given Nothing and otherwise fills the one it is
' handed. The V72 edit flag of each converted entry is derived from the V40 flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V40toV72.Address
    ''' <summary>
    ''' Abbestクラス変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Abbrコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            Dim sourceAbbr As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Dim destAbbrList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection

            ' Entries are visited in source order, so the result keeps that order minus the
            ' skipped entries. A Nothing sourceList would make For Each throw, which is why
            ' DataDatatoV72 checks the collection before calling here.
            For Each sourceAbbr In sourceList
                'eSmb,eBox,eIfax,eWebDav以外は移行対象としない
                If IsEnableSendMode(sourceAbbr) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 entry, so every added
                    ' item is a distinct object.
                    destAbbrList.Add(ConvertItem(sourceAbbr, Nothing))
                End If
            Next

            ' An empty source, or one where no entry passes the send mode check, yields an empty
            ' but non-null collection.
            Return destAbbrList
        End Function

        ''' <summary>
        ''' アドレス帳一覧のコピー処理
        ''' </summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <param name="destList">コピー先オブジェクト</param>
        ''' <param name="intStartIndex">コピー先配列のコピー開始位置</param>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, _
                                           ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, _
                                           ByVal intStartIndex As Integer) As Integer

            Dim sourceAbbr As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            ' intCount counts the destination slots collected into lstIndex, while j below counts
            ' the source entries actually moved; j is what the caller gets back.
            Dim intCount As Integer = 0

            'EditFlagが新規,編集の場合対象を配列に積む
            Dim lstIndex As Integer() = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            With destList
                ' When intStartIndex is at or beyond the destination count, nothing is scanned and
                ' the function returns 0 without touching destList.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots from intStartIndex onward that are already flagged Appended
                        ' or Modified in V72 can receive data; slots with any other flag are left
                        ' alone.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' lstIndex grows by one element per matching slot, so after the
                                ' scan it holds intCount destination indices in ascending order.
                                ' Example: with intStartIndex 0 and flags Modified, some other
                                ' flag, Appended at indices 0 to 2, lstIndex becomes {0, 2} and
                                ' intCount 2.
                                ReDim Preserve lstIndex(intCount)
                                lstIndex(intCount) = i
                                intCount += 1
                        End Select
                    Next

                    ' With no matching slot, lstIndex stays Nothing, and this guard keeps the loop
                    ' below from indexing it.
                    If intCount > 0 Then
                        For Each sourceAbbr In sourceList
                            ' Source entries with any other V40 flag are skipped and use up no
                            ' destination slot.
                            Select Case sourceAbbr.EditFlag
                                '新規・編集・削除(disabled)が移行対象
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended _
                                   , DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                   , DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'send modeチェック trueなら移行対象
                                    If IsEnableSendMode(sourceAbbr) Then
                                        ' The j-th eligible source entry overwrites slot
                                        ' lstIndex(j). Once all intCount slots are filled, the
                                        ' remaining eligible entries are not moved. Example: with
                                        ' lstIndex {2, 4} and three eligible entries, the third
                                        ' is not moved.
                                        If j >= intCount Then Exit For
                                        ' Because the slot object is not Nothing, ConvertItem
                                        ' writes into that existing V72 entry rather than creating
                                        ' one. It overwrites every copied field, replaces
                                        ' ReferLicence and sets the EditFlag from the source.
                                        ConvertItem(sourceAbbr, .Item(lstIndex(j)))
                                        j += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots overwritten, at most intCount; slots in lstIndex
            ' from position j onward keep their previous content.
            Return j
        End Function

        ''' <summary>
        ''' send modeチェック
        ''' </summary>
        ''' <param name="source">アドレス帳データ</param>
        ''' <returns>
        ''' true:移行対象 false:移行対象外
        ''' </returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered, and every other send
            ' mode counts as eligible. CreateCollection and MoveCollection both rely on this
            ' single test.
            Select Case source.WhatIsMySendMode()
                'OneTouchの場合false
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

        ''' <summary>
        ''' Abbrオブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            ' CreateCollection passes Nothing to get a new object, and MoveCollection passes an
            ' existing slot to update. In both cases the same object is left in dest and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            End If
            With dest
                ' Fields are copied one to one from the V40 source. Nested members such as
                ' SendConfiguration, FaxConfiguration and their sub-objects are written into
                ' without being created here, so they must already exist on dest, and the matching
                ' V40 members must be non-null.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object, so any reference setting
                ' already on an existing dest is discarded. The use mode is fixed to "Level" and
                ' the group number to "0"; only the referable level comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    '件名定型文・本文定型文
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '転送先設定
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '各機能転送先設定
                    With .AddressInfo
                        ' SendMode is copied together with the settings of every transfer type, so
                        ' settings for types other than the selected one are carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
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

                        'SMIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FAX設定
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    .FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .FaxCommonMode.CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    '国際通信ON/DIR対応
                    .FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'InOutSideパラメータ設定
                    With .FaxCommonMode.InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    With .FaxSendMode
                        '定型送信の項目を取得する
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
                            ' The Ifax capability and resolution values are passed through
                            ' CCommon.ChengeBoolean before assignment, while the paper width and
                            ' compression flags below are assigned directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' The edit flag is set last and mapped through CCommon.GetEditFlag rather than
                ' copied, so a MoveCollection target ends with a flag derived from the source,
                ' whatever flag it had before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
    End Class


End Namespace
