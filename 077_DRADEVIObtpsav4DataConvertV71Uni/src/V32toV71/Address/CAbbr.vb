' Converts abbreviated-address entries from the v3.2 device data model to the v7.1 model.
' CreateCollection builds a new collection from the source entries. MoveCollection instead
' overwrites only those destination slots whose edit flag marks them registered or appended. Both
' paths first pass each source entry through IsEnableSendMode, so entries whose send mode is 4, 11
' or 12 never reach ConvertItem. ConvertItem does the field-by-field copy into a given or newly
' created destination and is the one place in this file where the two models' fields are mapped,
' so a new field has to be added there for both paths to carry it.
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace V32toV71.Address

    ''' <summary>
    ''' 短縮宛先のデータを変換するクラスです。
    ''' </summary>
    Public Class CAbbr

        ''短縮宛先コレクション返還処理
        ''' <summary>
        ''' 旧短縮宛先のデータから新短縮宛先のコレクションを作成します。
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <returns>短縮宛先の変換後コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v4.DataObjectV71.Device.Address.CAbbrCollection
            '新しい値を返却するコレクションオブジェクト
            Dim destList As New v4.DataObjectV71.Device.Address.CAbbrCollection
            ' Entries keep their source order, and an empty source gives an empty collection; a
            ' Nothing sourceList would fail in For Each, which is why the caller in CConvertDevice
            ' checks for Nothing first.
            For Each source As v3.DataObjectV32.Device.Address.CAbbr In sourceList
                ' 下記以外を変換送信については、契約が必要な短縮項目としてメボシ化を行う
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new v7.1 entry, so each added
                    ' item is a separate object.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            ' The returned collection is new on each call and holds only newly created v7.1
            ' entries, none of the source objects.
            Return destList
        End Function

        ''短縮宛先の更新
        ''' <summary>
        ''' 旧短縮宛先のデータから新短縮宛先の更新されたデータのみを更新します。
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <param name="destList">変換先データコレクション</param>
        ''' <param name="intStartIndex">変更後コレクション先頭No</param>
        ''' <returns>更新されたインデックス数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                                        ByRef destList As v4.DataObjectV71.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' Grows by one element per match through ReDim Preserve, holding in ascending order
            ' the destination indexes that may be overwritten.
            Dim arr_intModifyIndexList() As Integer = Nothing
            ' Number of collected slots, which is also the upper bound on how many sources get
            ' converted.
            Dim intModifyCount As Integer = 0
            ' Counts sources actually converted; it also selects the next slot in
            ' arr_intModifyIndexList and is the return value.
            Dim intUpdateCount As Integer = 0
            Dim intItemCount As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    '新短縮宛先のコレクションから更新・新規追加されたインデックスを取得する
                    For intItemCount = intStartIndex To .Count - 1
                        ' Example: with five destination items, intStartIndex 2 and flags at
                        ' indexes 2, 3 and 4 of Registered, some other value and Appended, the
                        ' list becomes {2, 4} and intModifyCount is 2.
                        Select Case .Item(intItemCount).EditFlag
                            Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve arr_intModifyIndexList(intModifyCount)
                                arr_intModifyIndexList(intModifyCount) = intItemCount
                                intModifyCount += 1
                        End Select
                    Next

                    '更新項目がある場合
                    If intModifyCount > 0 Then
                        '旧データのインスタンスに対し更新・新規追加されたインデックスがあれば
                        '変換処理実行
                        For Each source As v3.DataObjectV32.Device.Address.CAbbr In sourceList
                            ' Source entries are paired with the collected slots by position. The
                            ' first qualifying source overwrites the slot at
                            ' arr_intModifyIndexList(0), the next the one at (1), and so on, up to
                            ' intModifyCount sources.
                            Select Case source.EditFlag
                                ' Only source entries flagged Registered or Appended are
                                ' considered; any other entry is skipped without using up a slot.
                                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' 下記以外を変換送信については、契約が必要な短縮項目としてメボシ化を行う
                                    If IsEnableSendMode(source) Then
                                        ' Checked only for qualifying sources: continuing the
                                        ' example, a third qualifying source finds intUpdateCount
                                        ' 2 equal to intModifyCount 2 and ends the loop, so no
                                        ' slot beyond the collected ones is written.
                                        If intUpdateCount >= intModifyCount Then Exit For
                                        ' dest is not Nothing here, so ConvertItem fills the
                                        ' existing destination object in place, overwriting its
                                        ' fields including EditFlag, instead of adding a new item.
                                        ConvertItem(source, destList.Item(arr_intModifyIndexList(intUpdateCount)))
                                        intUpdateCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns 0 when intStartIndex is at or beyond Count, when no slot is flagged, or when
            ' no source qualifies; the result never exceeds intModifyCount.
            Return intUpdateCount
        End Function

        ''' <summary>
        ''' 送信モードがv4で有効であるか
        ''' </summary>
        ''' <param name="source">短縮宛先 1項目</param>
        ''' <returns>短縮宛先の送信モードがv4で有効であるかを返却</returns>
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Send modes 4, 11 and 12 yield False and any other value True; both collection
            ' methods use this to leave such entries out of the v7.1 data.
            Select Case source.WhatIsMySendMode()
                Case 4, 11, 12
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 旧短縮宛先のデータから新短縮宛先のデータに変換する関数です。
        ''' </summary>
        ''' <param name="source">旧データ</param>
        ''' <param name="dest">新規データ</param>
        ''' <returns>変換データ</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.Address.CAbbr, _
                                       ByRef dest As v4.DataObjectV71.Device.Address.CAbbr) As v4.DataObjectV71.Device.Address.CAbbr
            ' When called with Nothing, as CreateCollection does, a new entry is created and also
            ' handed back through the ByRef parameter; otherwise the given object is overwritten.
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object rather than updated, with
                ' UseReferLicence fixed to "Level" and ReferGroupNo fixed to "0"; only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New v4.DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and its nested objects are written into
                ' rather than created, so they must already exist on dest; the same holds for
                ' FaxConfiguration below.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' The settings of every transport (FTP, SMB, box, fax, Internet fax, SIP
                        ' fax, IP-address fax, WebDAV) are copied regardless of SendMode, so
                        ' inactive modes also carry their source values across.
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

                    With .IfaxMode.Capability
                        ' The Internet fax capability and resolution values go through
                        ' Common.CCommon.ChengeBoolean into the Is-prefixed properties, while the
                        ' paper size and compression values are assigned directly.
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

                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than assigned
                ' directly, because source and destination use EEditFlag types from different
                ' namespaces.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object left in dest, so callers can use either the result or the
            ' ByRef argument.
            Return dest
        End Function

    End Class

End Namespace
