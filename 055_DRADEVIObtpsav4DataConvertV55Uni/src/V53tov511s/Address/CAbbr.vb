' Converts V53 address-book entries into their V511s counterparts along two routes.
' CreateCollection, MoveCollection and ConvertItem map each field by hand, leave out entries whose
' send mode is NotRegistered, and fix a few values such as the ReferLicence settings and the
' ECM/V34 flag pair. MoveCollection builds no new list: it overwrites existing destination entries
' in place, chosen by their EditFlag from a start index onward, and reports how many it filled.
' The Convert overloads instead start from a defaulted V511s object, copy members by reflection
' and keep every entry. Both routes set the destination EditFlag through CCommon.GetEditFlag
' rather than copying it.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53tov511s.Address
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Fax アドレス帳のデータ変換を行うクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     2005/20/11  新規作成
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Public Class CAbbr

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrCollection オブジェクトを作成します
        ''' </summary>
        ''' <param name="sourceList">
        '''     データ変換元の CAbbrCollection オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CAbbrCollection オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection
            'リスト返還変数
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            ' Walks the source in order, so the result keeps the source order minus the skipped
            ' entries; an empty source yields an empty collection.
            For Each source In sourceList
                '2006.08.21 追加
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V511s entry for each kept
                    ' source, so no destination object is shared between entries. Entries whose
                    ' send mode is NotRegistered never get here, so the result can be shorter than
                    ' the source: three sources with the second one NotRegistered give two
                    ' entries.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrCollection オブジェクトのデータを変更して別の CAbbrCollection オブジェクトに
        '''     移します。変更されたデータのみをコピーします。
        ''' </summary>
        ''' <param name="sourceList">
        '''     データ変換元の CAbbrCollection オブジェクト
        ''' </param>
        ''' <param name="destList">
        '''     データ変換先の CAbbrCollection オブジェクト
        ''' </param>
        ''' <param name="intStartIndex">
        '''     データ移行するインデックス
        ''' </param>
        ''' <returns>
        '''     データの移行した個数
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Loop index over the destination, running from intStartIndex to its last index.
            Dim intCount As Integer
            ' Number of destination slots found so far, which is also the next free position in
            ' cayEditFlagList.
            Dim intAbbrCount As Integer = 0

            ' Holds destination indices, not flags: each element is the position in destList of an
            ' entry that may be overwritten. It grows one element at a time and stays Nothing when
            ' no slot is found, which is why it is read only after intAbbrCount > 0 has been
            ' checked.
            Dim cayEditFlagList() As Integer
            ' Number of source entries written so far; it also indexes the next slot in
            ' cayEditFlagList to fill and becomes the return value.
            Dim intTotalCount As Integer = 0

            '2006.08.31
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            ' destList is passed ByRef but is never reassigned here; only the entries it already
            ' holds are rewritten, so its Count does not change.
            With destList
                ' The scan runs only when intStartIndex is at or below the last index of destList;
                ' otherwise nothing is written and 0 is returned. With Count 5 and start 3,
                ' indices 3 and 4 are scanned.
                If intStartIndex <= .Count - 1 Then
                    For intCount = intStartIndex To .Count - 1
                        ' A destination entry counts as a slot only when its EditFlag is
                        ' Registered; entries with any other flag keep their current data. With
                        ' Count 5, start 3, item 3 Registered and item 4 not, the array becomes
                        ' {3} and intAbbrCount becomes 1.
                        If .Item(intCount).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered Or .Item(intCount).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ' ReDim Preserve enlarges the array to intAbbrCount + 1 elements while
                            ' keeping the indices already stored.
                            ReDim Preserve cayEditFlagList(intAbbrCount)
                            cayEditFlagList(intAbbrCount) = intCount
                            intAbbrCount += 1
                        End If
                    Next

                    ' With no slot found nothing is converted and 0 is returned, even when the
                    ' source holds changed entries.
                    If intAbbrCount > 0 Then
                        'コピー元コレクションの各データを検索
                        For Each source In sourceList
                            ' Only source entries marked Appended, Modified or Registered are
                            ' candidates; an entry with any other flag is passed over and uses no
                            ' slot.
                            Select Case source.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                    ' A candidate also needs a send mode other than NotRegistered,
                                    ' and is written only while unused slots remain; once
                                    ' intTotalCount reaches intAbbrCount, later candidates are
                                    ' dropped. With slots {3} and sources A (Modified) and B
                                    ' (Appended), both with a registered send mode, A fills item
                                    ' 3, B is dropped and 1 is returned.
                                    If IsEnableSendMode(source) = True AndAlso intTotalCount < intAbbrCount Then
                                        ' The nth written source goes into the nth slot, in the
                                        ' order the slots were found. ConvertItem receives an
                                        ' existing item, so it overwrites that item's fields in
                                        ' place and its return value is not needed.
                                        ConvertItem(source, .Item(cayEditFlagList(intTotalCount)))
                                        intTotalCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' This is the number of slots written, which equals the number of qualifying source
            ' entries up to the number of slots found.
            Return intTotalCount
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     送信モードがファックスの時追加が可能な状態かを返します.
        ''' </summary>
        ''' <param name="source">
        '''     データ変換元のCAbbrオブジェクト
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2006/08/30  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean
            ' Turns the entry's send mode into a yes/no: a NotRegistered send mode gives False and
            ' any other value gives True. CreateCollection and MoveCollection use it to leave out
            ' entries without a usable send mode.
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, _
                        CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbr オブジェクトのデータを別の CAbbr オブジェクトに移します。
        ''' </summary>
        ''' <param name="source">
        '''     データ変換元の CAbbr オブジェクト
        ''' </param>
        ''' <param name="dest">
        '''     データ格納するための CAbbr オブジェクト
        '''     Nothing が指定された場合は新しい CAbbr オブジェクトを作成します。
        ''' </param>
        ''' <returns>
        '''     データ変換先の CAbbr オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr
            ' When the caller passes Nothing a new V511s entry is created, and because dest is
            ' ByRef the caller's variable receives it too; otherwise the given entry is reused and
            ' its values are overwritten.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr
            End If

            ' The nested With blocks below write into the sub-objects dest already holds
            ' (SendConfiguration, FaxConfiguration and their parts) instead of replacing them, so
            ' dest is expected to come with those sub-objects in place.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is the one sub-object replaced outright. Only ReferPossibleLevel
                ' carries over from the source; UseReferLicence is always set to "Level" and
                ' ReferGroupNo to "0", whatever the source holds.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CReferLicence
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
                        ' Every address mode below is copied, not only the one named by SendMode,
                        ' so settings of modes that are not in use carry over unchanged as well.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' S/MIME values are set member by member on dest's existing SmimeSetting,
                        ' while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' Fax settings follow the same pattern as the send settings: each value goes into
                ' dest's existing FaxConfiguration sub-objects.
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
                        ' Both ECM and V34 flags must be copied before the check that follows,
                        ' because that check reads them from dest, not from the source.
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '2007.11.29 ECM OFF‚Æv34 modem‚ÌŠ֘A‚É‚ß‚½
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            ' Reached only when V34 is on (IsV34ModemOFF False) and ECM is off;
                            ' ECM is turned back on. So a source with ECM off and V34 on arrives
                            ' with both on, and ECM off survives only when V34 is also off.
                            .IsEcmOFF = False
                        End If
                        .InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' The timer keeps its enable flag and only the Hour and Minute parts of
                        ' its time value.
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
                                ' The source holds the resolution flags as strings and the
                                ' destination as Booleans; ChengeBoolean converts each one, giving
                                ' False for an empty string.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper width and compression flags are Booleans on both sides and
                                ' are copied directly, unlike the resolution flags above.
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
                ' EditFlag is not copied but mapped from the V53 flag through CCommon.GetEditFlag,
                ' the same mapping the Convert overloads use.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the object the caller's dest variable now refers to, so callers such as
            ' MoveCollection can ignore the result.
            Return dest
        End Function

        ''' <summary>
        ''' Empty input returns False before any cast; otherwise the standard Visual Basic
        ''' string-to-Boolean conversion applies, which accepts "True" or "False" in any letter case
        ''' and numeric text (non-zero gives True), and throws InvalidCastException for other text.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbrCollection オブジェクトのデータを変換して別の CAbbrCollection オブジェクトに
        '''     移します。
        ''' </summary>
        ''' <param name="sourceList">
        '''     データ変換元の CAbbrCollection オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CAbbrCollection オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted here, whatever its send
            ' mode or edit flag, and the order is kept; an empty source yields an empty
            ' collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            With sourceList
                For Each source In sourceList
                    ' Each entry goes through the single-entry Convert overload, the
                    ' reflection-based route, not through ConvertItem.
                    destList.Add(Convert(source))
                Next
            End With
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CAbbr オブジェクトのデータを変換して別の CAbbr オブジェクトに移します。
        ''' </summary>
        ''' <param name="source">
        '''     データ変換元の CAbbr オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CAbbr オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

            ' SetDefault(True) runs first so any member the reflection transfer does not fill
            ' keeps the value SetDefault gave it.
            dest.SetDefault(True)
            ' Transfer copies values from the V53 object into dest, which is handed over as
            ' Object.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after the transfer so the mapped value from CCommon.GetEditFlag is
            ' the final one, whatever the transfer wrote into it.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
