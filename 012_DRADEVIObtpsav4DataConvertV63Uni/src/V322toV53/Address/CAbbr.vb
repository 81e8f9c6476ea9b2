' Converts abbreviated-dial (短縮先) address entries from V322 to V53. CreateCollection builds a new
' collection from every entry whose send mode passes IsEnableSendMode. MoveCollection instead
' writes changed source entries into destination slots that are already marked Modified or
' Appended, starting at a given index, and returns how many it wrote. Both rely on ConvertItem,
' which copies the name, search key, send configuration and FAX configuration field by field into
' an existing or new V53 object. ConvertItem also fixes the reference licence to level mode and
' translates the edit flag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address


Namespace V322toV53.Address
    ''' <summary>
    ''' 短縮先情報クラスコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' コレクションを作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
            ' Source entries whose send mode is NotRegistered or None are dropped, so the result
            ' can be shorter than the source. An empty source gives an empty collection.
            Dim retList As New DataObjectV53.Device.Address.CAbbrCollection
            For Each item As DataObjectV322.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) = True Then
                    ' Passing Nothing makes ConvertItem create a new V53 entry for each kept item.
                    retList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' 既存コレクションを更新
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Holds the indices of destList slots that may be overwritten, in ascending order. It
            ' grows one element at a time through ReDim Preserve, and targetCount tracks its
            ' length.
            Dim targetList() As Integer = Nothing
            Dim targetCount As Integer = 0

            ' Counts the source entries actually written. It also gives the position in targetList
            ' of the next slot to fill, and it becomes the return value.
            Dim sendIndex As Integer = 0
            ' Nothing is written and 0 is returned unless intStartIndex is at or below the last index of
            ' destList.
            If intStartIndex <= destList.Count - 1 Then
                ' Only Modified or Appended slots from intStartIndex onward are collected.
                ' Example: destList has 5 entries, intStartIndex is 2, and the flags at 2, 3 and 4
                ' are Modified, unchanged and Appended. Then targetList becomes {2, 4} and
                ' targetCount is 2.
                For ii As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(ii).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve targetList(targetCount)
                            targetList(targetCount) = ii
                            targetCount += 1
                    End Select
                Next
                ' With no eligible slots, the source list is not read at all and 0 is returned.
                If targetCount > 0 Then
                    ' Source order alone decides which slot each entry lands in; the entry's
                    ' AbbrNo plays no part in choosing the slot.
                    For Each item As DataObjectV322.Device.Address.CAbbr In sourceList
                        Select Case item.EditFlag

                            ' Only source entries marked Modified, Appended or OnError are
                            ' candidates, and they must also pass the send-mode check in
                            ' IsEnableSendMode.
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified,
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError

                                If IsEnableSendMode(item) = True Then
                                    ' Each qualifying source item takes the next collected slot;
                                    ' those beyond the collected slots are not written.
                                    If sendIndex >= targetCount Then Exit For
                                    ' The slot object is updated in place, and its fields are
                                    ' overwritten with the source entry, including AbbrNo and
                                    ' EditFlag. Continuing the example: with three qualifying
                                    ' source entries, the first goes to slot 2, the second to slot
                                    ' 4, and the third stops the loop, so 2 is returned.
                                    ConvertItem(item, destList(targetList(sendIndex)))
                                    sendIndex += 1
                                End If

                            ' Source entries with any other flag are skipped and do not use up a
                            ' slot.
                            Case Else
                                ''コピーしない
                                Continue For
                        End Select

                    Next

                End If
            End If
            Return sendIndex
        End Function


        ''' <summary>
        ''' 以下の設定を除外する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV322.Device.Address.CAbbr) As Boolean
            ' Returns False for the NotRegistered and None send modes and True for every other
            ' value. This keeps such entries out of both CreateCollection and MoveCollection.
            Select Case source.WhatIsMySendMode
                Case SendModeType.NotRegistered, SendModeType.None, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 短縮先情報クラスコンバート
        ''' </summary>
        ''' <param name="source">src</param>
        ''' <param name="dest">copy to</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
            ' A Nothing destination is created here and returned through the ByRef parameter. An
            ' existing destination is overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The reference licence is always replaced by a new object rather than copied. Its
                ' mode is fixed to "Level" and its group number to "0"; only the allowed level
                ' comes from the source.
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested send configuration objects are used from the destination as they are
                ' and filled, not recreated. Fields not assigned here keep whatever values the
                ' destination already had.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' 入力モード=email
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' Email情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' 送信先
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' アドレス情報
                    With .AddressInfo
                        ' 送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' Kリスト
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' ＦＴＰサーバー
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

                        ' ＳＭＢ
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' Boxモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IPアドレスFax
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDavモード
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
                        ' The S/MIME address number, address type, certificate size and
                        ' certificate data are copied one field at a time. SmimeData is copied
                        ' separately after them.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' The FAX settings are filled the same way. Only the network FAX model and the
                ' common, send and I-FAX capability fields listed here are carried over.
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' [FAX共通] 機能設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' 通信回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        .InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' [FAX送信] 機能設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        .Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        .Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        .Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' [FAX送信] I-FAX送信機能設定
                    With .IfaxMode
                        With .Capability
                            ' The I-FAX capability flag and the resolution flags pass through
                            ' Common.CCommon.ChengeBoolean. The paper width and compression flags
                            ' below are assigned directly.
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
                ' This is set after every other field. The two versions use separate EEditFlag
                ' enum types, so Common.CCommon.GetEditFlag translates the flag instead of
                ' assigning it. The translated value is the one MoveCollection inspects on
                ' destination entries when it picks slots.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

    End Class
End Namespace
