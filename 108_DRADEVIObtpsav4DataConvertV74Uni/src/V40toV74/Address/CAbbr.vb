' Converts V40 address-book abbreviation entries into their V74 form. CreateCollection builds a
' new V74 collection from each entry that passes IsEnableSendMode. MoveCollection writes edited
' V40 entries back into V74 items already flagged Modified, pairing the two lists by order alone.
' Both go through ConvertItem, which fills a V74 item field by field and creates one only when
' given Nothing, so the same routine serves creation and in-place update.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.Address
''' <summary>
''' Holds only shared functions and keeps no instance state, so its calls need no set order.
''' </summary>
Public Class CAbbr
    '/*************************************************************************************************/
    '// 関数名　　： CreateCollection
    '// 機能     　:CAbbrCollectionを返す
    '// 返り値　　： V74.Device.Address.CAbbrCollection
    '// 機能説明  　：
    '// 備考　　  ：
    '/*************************************************************************************************/
    Public Shared Function CreateCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V74.Device.Address.CAbbrCollection
        Dim oAbbr As V40.Device.Address.CAbbr
        ' The result is always a new collection and sourceList is not altered. Skipped entries are
        ' dropped, so the result can be shorter than the source and its indexes need not line up
        ' with the source's.
        Dim templist As New V74.Device.Address.CAbbrCollection

        For Each oAbbr In sourceList
            ' ConvertItem gets Nothing here, so it creates and returns a new V74 item for each
            ' converted entry.
            If IsEnableSendMode(oAbbr) Then
                '// AbbrList.ModeがGroup、OtherModelGroup、OtherModelCommonGroupの場合、
                '// 変換せずにエラー処理する
                templist.Add(ConvertItem(oAbbr, Nothing))
            End If
        Next
        ' An empty sourceList gives an empty collection, not Nothing.
        Return templist
    End Function


    '/*************************************************************************************************/
    '// 関数名　　： MoveCollection
    '// 機能     　:CAbbrCollectionの編集対象アイテムを更新する
    '// 返り値　　： Integer         :　更新件数
    '// 機能説明  　：
    '// 備考　　  ：
    '/*************************************************************************************************/
    Public Shared Function MoveCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection, ByRef destList As V74.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Copies edited V40 entries onto the edited V74 items that already exist, from
        ' intStartIndex onward. Nothing is done and 0 is returned unless intStartIndex is below
        ' destList.Count.
        Dim oAbbr As V40.Device.Address.CAbbr
        ' Holds the destList indexes of the edited items and grows one slot at a time through
        ' ReDim Preserve. It stays Nothing when no item qualifies.
        Dim iEdited() As Integer = Nothing
        Dim iEditedCount As Integer = 0
        ' Counts the V40 entries written so far. It is also the next iEdited slot to use and the
        ' value returned.
        Dim iEditedListCounter As Integer = 0
        Dim i As Integer

        '// 更新対象となるアイテムのインデックスを調査する
        If intStartIndex < destList.Count Then
            ' Example: with destList.Count 5, intStartIndex 2 and items 2 and 4 flagged Modified,
            ' iEdited ends as {2, 4} and iEditedCount as 2.
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case V74.Device.Common.CEnumDefine.EEditFlag.Modified, V74.Device.Common.CEnumDefine.EEditFlag.Modified
                        '// アプリケーションでの編集件数を退避
                        ReDim Preserve iEdited(iEditedCount)
                        iEdited(iEditedCount) = i        '// ItemOnly およびGroupの最初を除いたインデックスを記録する
                        iEditedCount += 1
                End Select
            Next i

            '// アプリケーションで変更がある場合
            If iEditedCount > 0 Then
                ' Pairing is by position only. The first qualifying V40 entry goes into
                ' destList(iEdited(0)), the second into destList(iEdited(1)), and so on. AbbrNo is
                ' never compared, so both lists must hold their edited items in the same order.
                For Each oAbbr In sourceList
                    ' Only V40 entries flagged Modified, Registered or Deleted count. Deleted
                    ' entries are still converted, and ConvertItem carries their mapped flag over
                    ' to the V74 item.
                    Select Case oAbbr.EditFlag
                        '// BEDLを反複し、目的の項目を探す
                        '// new,updateのときだけEditFlagを見る
                        Case V40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            V40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            V40.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If IsEnableSendMode(oAbbr) Then
                                '// 更新するアイテムを見つけたとき
                                If iEditedListCounter >= iEditedCount Then Exit For
                                ' dest is an existing item here, so ConvertItem overwrites its
                                ' fields in place and its return value is not needed.
                                ConvertItem(oAbbr, destList(iEdited(iEditedListCounter)))
                                iEditedListCounter += 1
                            End If
                    End Select
                Next
            End If
        End If
        ' Can be smaller than iEditedCount when sourceList has fewer qualifying entries; the
        ' recorded V74 items left over stay as they were.
        Return iEditedListCounter
    End Function

    ''' <summary>
    ''' Returns False only when the entry's WhatIsMySendMode is NotRegistered, and True for every
    ''' other value. Both collection methods use it to skip such entries.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As V40.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            V40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
        Return True

    End Function

    '/*************************************************************************************************/
    '// 関数名　　： ConvertItem
    '// 機能     　:V40.Device.Address.CAbbrからV74.Device.Address.CAbbrを返す
    '// 返り値　　： V74.Device.Address.CAbbr
    '// 機能説明  　：
    '// 備考　　  ：
    '/*************************************************************************************************/
    Public Shared Function ConvertItem(ByVal source As V40.Device.Address.CAbbr, ByRef dest As V74.Device.Address.CAbbr) As V74.Device.Address.CAbbr

        ' Because dest is ByRef, a new item created here is also handed back through the caller's
        ' variable. An existing item is updated, not replaced.
        If dest Is Nothing Then
            dest = New V74.Device.Address.CAbbr
        End If

        ' Only ReferLicence is created below. SendConfiguration, FaxConfiguration and their nested
        ' objects are written through directly, so they must already exist on dest.
        With dest
            '// Common
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '// Abbr
            .ReferLicence = New V74.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"     '// Level固定
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"            '// 0固定

            ' The send settings are written into dest's existing objects. On an update, any field
            ' not assigned below keeps the value dest already held.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With

                '// SEND.E-MAIL
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                '// SEND.Address
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    '// SEND.FTP SERVER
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

                    '// SEND.SMB SERVER
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '// SEND.BOX
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    '// SEND.FAX
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    '// SEND.IFAX
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    '// SEND.SIP FAX
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    '// SEND.IP ADDRESS FAX
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '// SEND.WebDav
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

                    With .SmimeSetting
                        .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration

                '// FAX Condigure
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                '// FAX Common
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

                '// FAX Send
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

                '// IFAX Setting
                With .IfaxMode.Capability
                    ' These five capability values pass through CCommon.ChengeBoolean before
                    ' assignment. The paper and compression flags below are copied directly.
                    .IsIfaxCapability = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                    With .ResolutionCapability
                        .IsResol200_100 = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                        .IsResol200_200 = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                        .IsResol300_300 = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                        .IsResol400_400 = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                        .IsResol600_600 = UnityToUnity.V40toV74.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' The flag is mapped through CCommon.GetEditFlag, not copied, because the V40 and V74
            ' EEditFlag enums are separate types. MoveCollection looks for the V74 Modified value
            ' when choosing items to update.
            .EditFlag = UnityToUnity.V40toV74.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' Returns the same object that dest now holds.
        Return dest

    End Function

End Class
End Namespace
