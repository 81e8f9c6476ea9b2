' Converts V55 address book entries into V50 ones, either one at a time or as whole collections.
' CreateCollection keeps only entries that pass IsEnableSendMode and builds each one field by
' field through ConvertItem. The Convert overloads take every entry and copy it by reflection onto
' a V50 object that already holds its defaults. MoveCollection also uses ConvertItem: it
' overwrites, in place, V50 entries flagged Modified or Deleted with V55 entries flagged
' Registered or Appended that pass the send-mode check, and it keeps each slot's AbbrNo. Every
' path ends by mapping the V55 edit flag through Common.CCommon.GetEditFlag.
Namespace V55toV50.Address
Public Class CAbbr
    ''' <summary>
    '''  アドレス帳コレクション変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection
        ' Output order follows source order, but filtered-out entries leave no gap, so a position
        ' in destList need not match the same position in sourceList. Passing Nothing makes
        ' ConvertItem create a fresh V50 object for each entry.
        Dim destList As New DataObjectV50.Device.Address.CAbbrCollection
        For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    '''  差分ソースコレクションを基にした編集
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Works in two passes. First it records the indices of destList entries, from
        ' intStartIndex on, whose flag is Modified or Deleted. Then it walks sourceList and writes
        ' each qualifying entry into those slots in order, returning the number of slots filled.
        ' Example: destList has 5 entries, intStartIndex is 2, and the flags at 2..4 are Modified,
        ' something else, Deleted, so the slots are {2, 4}. Three qualifying sources fill slot 2,
        ' then slot 4, the third stops the loop, and 2 is returned.
        Dim i As Integer
        Dim intParent As Integer
        ' Grown one element at a time with ReDim Preserve. It stays Nothing when no slot
        ' qualifies, and the intParent > 0 check keeps it from being read in that case.
        Dim intRelationList() As Integer = Nothing
        intParent = 0
        Dim index As Integer = 0
        ' When intStartIndex is beyond the last index, nothing is rewritten and 0 is returned.
        If intStartIndex < destList.Count Then
            For i = intStartIndex To destList.Count - 1
                ' Entries before intStartIndex, and entries with any other flag, are never
                ' candidates, so they are left as they are.
                Select Case destList(i).EditFlag
                    Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                        '更新、削除の場合
                        ReDim Preserve intRelationList(intParent)
                        intRelationList(intParent) = i
                        intParent = intParent + 1
                    Case Else
                End Select
            Next
            ' With no target slots, sourceList is not scanned at all and 0 is returned.
            If intParent > 0 Then
                For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                            '送信モードが対象の時
                            If IsEnableSendMode(source) = True Then
                                ' The existing object in that slot is overwritten in place.
                                ' Eligible sources beyond the collected slots are not moved.
                                If index >= intParent Then Exit For
                                ' ConvertItem copies the source AbbrNo onto the target, so the
                                ' slot's own number is saved here and written back right after the
                                ' call. Only the top-level AbbrNo is put back;
                                ' SendConfiguration.AddressInfo.AbbrNo keeps the source value.
                                Dim strAbbrNo As String = destList(intRelationList(index)).AbbrNo
                                ' Passing the existing element makes ConvertItem fill it in place
                                ' instead of creating a new object. The element's EditFlag is also
                                ' replaced by the mapped flag of the source.
                                ConvertItem(source, destList(intRelationList(index)))
                                destList(intRelationList(index)).AbbrNo = strAbbrNo
                                '設定を戻す
                                index = index + 1
                            End If
                    End Select
                Next
            End If
        End If
        ' index counts the source entries moved, so it is never larger than intParent.
        Return index
    End Function
    ''' <summary>
    '''  送信モードの判定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        ' Starts as True, so every send mode not listed in the Select counts as enabled.
        Dim blnRet As Boolean
        blnRet = True
        ' Example: an entry whose WhatIsMySendMode is SipFax yields False, so CreateCollection
        ' drops it and MoveCollection skips it without using up a slot; NotRegistered is treated
        ' the same way.
        Select Case source.WhatIsMySendMode
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.SipFax
                '送信モードがFAX系の時
                blnRet = False
        End Select
        Return blnRet
    End Function

    ''' <summary>
    ''' アドレス帳変換処理（単品変換）
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換されたアドレス帳オブジェクト</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV50.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr
        ' Because dest is ByRef, a newly created object reaches the caller through the argument as
        ' well as through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.Address.CAbbr
        End If

        ' Nested objects such as SendConfiguration, FaxConfiguration and their children are
        ' written into, not replaced, so they must already exist on dest. ReferLicence is the only
        ' one swapped for a new object.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is rebuilt rather than copied: UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'アドレス帳データ
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                '通知設定
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    'Eメール通知にてToありなし
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                'メール設定
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo

                    '送信モード
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    '送信モードEMAIL系
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    '送信モードFTP系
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

                    '送信モードSMB系
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '送信モードBOX系
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    '送信モードFAX系
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    '送信モードIFAX系
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    '送信モードSIPFAX系
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    '送信モードIP ADDRESS-FAX系
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '送信モードWEBDAV(v5.5)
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

            'FAX設定
            With .FaxConfiguration
                'ネットワークFAX設定
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'FAX共通設定
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line is copied first and then replaced by "None" for Line3 or Line4; any
                        ' other value, for example "Line1", passes through unchanged. The source
                        ' Line must not be Nothing, because Equals is called on it.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                            source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            .Line = "None"
                            'Line3及び4を指定された場合はNoneを設定する。
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas 'v3.4
                    '↓v31
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    '↑v31
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                'FAX送信設定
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

                'IFAX設定
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V55 resolution flags are strings and the V50 ones are Booleans,
                            ' so each one goes through ChengeBoolean.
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
            ' Set last, so the caller sees the mapped flag. In MoveCollection this also replaces
            ' the target slot's old Modified or Deleted flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest

    End Function


    ''' <summary>
    ''' 文字型のデータをBoolean型に変換するグローバルプロセス
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, Nothing compares equal to "", so both Nothing and empty text return False instead
        ' of reaching CBool.
        If strParam = "" Then Return False
        ' CBool accepts "True" or "False" in any letter case and also numeric text, so "0" gives
        ' False and "1" gives True. Any other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

    ''' <summary>
    ''' アドレス帳コレクション変換処理（全件変換）
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換されたアドレス帳コレクション</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, no send-mode filter is applied, so the output has one entry per
        ' source entry, in the same order.
        Dim destList As New DataObjectV50.Device.Address.CAbbrCollection

        For Each source As DataObjectV55.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' アドレス帳変換処理（全件変換）
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換されたアドレス帳オブジェクト</returns>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr

        'アドレス帳オブジェクトの生成
        Dim dest As New DataObjectV50.Device.Address.CAbbr()
        ' Defaults are set before the reflection copy, so any member the copy does not fill keeps
        ' its V50 default.
        dest.SetDefault(True)

        Dim objDest As Object = dest
        ' objDest refers to dest when Transfer is called. EditFlag is assigned afterwards, so the
        ' V50 flag comes from GetEditFlag rather than from the copy.
        CTransferByReflection.Transfer(source, objDest)

        '変換
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
