' Converts V34 address-book entries into V613 entries, either as a new collection or by writing
' into slots of an existing V613 collection. CreateCollection and MoveCollection both filter
' source entries through IsEnableSendMode. They hand each kept entry to ConvertItem, which copies
' it field by field, including its send, fax and ifax settings. ConvertItem fills an object the
' caller supplies, or builds a new one when given Nothing. CreateCollection uses the second form
' and MoveCollection the first, so MoveCollection only overwrites entries already in the
' destination and never adds any.
Namespace V34toV613.Address

    Public Class CAbbr
        ''' <summary>
        ''' 宛先リストを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            ' The result starts empty, so an empty source, or one whose entries all fail
            ' IsEnableSendMode, yields an empty collection rather than Nothing.
            Dim destList As New DataObjectV613.Device.Address.CAbbrCollection
            For Each childObject As DataObjectV34.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped and the rest keep their
                ' source order. Passing Nothing as the target makes ConvertItem create a new V613
                ' entry for each one.
                If IsEnableSendMode(childObject) Then
                    destList.Add(ConvertItem(childObject, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 宛先情報を追加登録する
        ''' </summary>
        ''' <param name="sourceList">インポートファイル上で現在読込中の宛先集合</param>
        ''' <param name="destList">追加先の宛先集合</param>
        ''' <returns>追加登録した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' rIndex holds the destination positions that may be overwritten and rLen how many
            ' there are. iIndex counts how many have been overwritten so far and is also the
            ' return value. rIndex stays Nothing until the first match.
            Dim rIndex() As Integer = Nothing
            Dim rLen As Integer = 0
            Dim iIndex As Integer = 0
            Dim i As Integer

            With destList
                ' Slots are collected only when intStartIndex is below Count. Otherwise the
                ' method returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots whose V613 EditFlag is Appended or Edit are taken, and the
                        ' other slots from intStartIndex onward are left alone. For example, with
                        ' Count 5, intStartIndex 2 and flags Appended, Registered, Edit at
                        ' positions 2 to 4, rIndex becomes {2, 4} and rLen becomes 2.
                        Select Case CType(.Item(i), DataObjectV613.Device.Address.CAbbr).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit
                                ' The array grows by one element per match, and Preserve keeps the
                                ' positions already recorded.
                                ReDim Preserve rIndex(rLen)
                                rIndex(rLen) = i
                                rLen += 1
                        End Select
                    Next

                    ' This guard also keeps rIndex, which is still Nothing when nothing matched,
                    ' from being indexed.
                    If rLen > 0 Then
                        For Each childObject As DataObjectV34.Device.Address.CAbbr In sourceList
                            ' A source entry is considered only when its V34 EditFlag is
                            ' Registered, Appended or Modified. Any other flag skips the entry
                            ' without using up a slot.
                            Select Case childObject.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Slots are filled in the order they were found, one per
                                    ' qualifying source entry. Once iIndex reaches rLen the loop
                                    ' keeps running but changes nothing, so surplus source entries
                                    ' are ignored. With the example above and three qualifying
                                    ' entries, the first two go to positions 2 and 4 and the third
                                    ' is dropped.
                                    If iIndex < rLen AndAlso IsEnableSendMode(childObject) Then
                                        ' The slot already holds an object, so ConvertItem writes
                                        ' into it instead of creating a new one. Every field
                                        ' ConvertItem sets, EditFlag included, takes the source's
                                        ' value.
                                        ConvertItem(childObject, .Item(rIndex(iIndex)))
                                        iIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of slots overwritten, which is at most rLen. It is 0 when
            ' intStartIndex is not below Count, or when no slot or no source entry qualified.
            Return iIndex
        End Function


        ''' <summary>
        ''' 指定アイテムがエクスポート（登録）の可能な値かチェックします。
        ''' </summary>
        ''' <param name="source">チェック対象のアイテム</param>
        ''' <returns>判定結果</returns>
        ''' <remarks>true:エラーでない, false:エラーである</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            ' All three listed cases name NotRegistered, so False is returned only for that send
            ' mode and True for every other value.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 宛先情報を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">設定値。Nothing の場合は自動でオブジェクトを作成</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
            ' A Nothing target is replaced here. Because dest is ByRef, the caller's variable
            ' receives the new object as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.Address.CAbbr
            End If

            With dest
                ' Each value read from source must be non-Nothing, including nested settings such
                ' as SendConfiguration, FaxConfiguration and ReferLicence, since any member access
                ' on a Nothing object throws.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object rather than filled in, so any
                ' earlier value on a reused target is discarded. Only the permitted level comes
                ' from the source; the use mode and group number are set to fixed values.
                .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"   ' APSAV4-261 Copy From v611 20110303
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"            ' APSAV4-261 Copy From v611 20110303

                ' Unlike ReferLicence, the SendConfiguration and FaxConfiguration sub-objects of
                ' the target are filled in place. These nested With blocks therefore rely on the
                ' target already holding them.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo              'Nullable Device.Address.Parameter.CNBSubject for Success APSAV4-632
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo             'Nullable Device.Address.Parameter.CNBContents for Success APSAV4-632
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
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

                        ' ネットワークファクス対応 --->
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' ネットワークファクス対応 <---

                        ' WebDAV対応 --->
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' WebDAV対応 <---

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo                       'Nullable Int32 for Success APSAV4-632
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo            'Nullable Int32 for Success APSAV4-632

                        ' S/MIME対応 --->
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' S/MIME対応 <---

                    End With

                End With

                ' ネットワークファクス対応 --->
                With .FaxConfiguration
                    ' ネットワークファクス機能拡張 --->
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' ネットワークファクス機能拡張 <---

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

                    With .IfaxMode.Capability
                        ' The five ifax capability and resolution values pass through
                        ' Common.CCommon.ChengeBoolean before assignment. The paper width and
                        ' compression flags below are copied directly.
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
                ' ネットワークファクス対応 <---

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The returned object is the same one left in dest, so callers may use either.
            Return dest
        End Function
    End Class
End Namespace
