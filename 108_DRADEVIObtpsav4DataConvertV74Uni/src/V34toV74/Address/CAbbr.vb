' Converts address-book entries from the v34 data model into the v74 model. CreateCollection
' builds a new v74 collection. MoveCollection instead overwrites v74 entries that already exist.
' Both pass each source entry through IsEnableSendMode and hand the entries that pass to
' ConvertItem. ConvertItem copies the fields one by one into a v74 entry, either the one supplied
' or a new one. It fills in reference-licence values that the source lacks, and it copies the edit
' flag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V34toV74.Address
Public Class CAbbr
    ''' <summary>
    ''' Output keeps the source order. Entries whose send mode is NotRegistered are dropped, so the
    ''' result can be shorter than sourceList. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v34.Device.Address.CAbbrCollection) As v74.Device.Address.CAbbrCollection

        Dim ret As New v74.Device.Address.CAbbrCollection
        For Each item As v34.Device.Address.CAbbr In sourceList  ' 全移行オブジェクトの内容を移行
            ' ConvertItem is called without dest, so each accepted entry becomes a new v74
            ' instance.
            If IsEnableSendMode(item) Then
                ret.Add(ConvertItem(item))
            End If
        Next

        Return ret

    End Function
    ''' <summary>
    ''' アドレス帳セット
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <returns></returns>
    ''' <remarks>更新のみ実施する</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v34.Device.Address.CAbbrCollection, ByRef destList As v74.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' chkList collects, in ascending order, the destList indices from intStartIndex onward
        ' whose EditFlag is Modified; these are the slots to overwrite. Qualifying source entries
        ' are paired with them in order. Example: Count 5, intStartIndex 1, entries 2 and 4
        ' Modified gives chkList {2, 4}. If three source entries qualify, the first overwrites
        ' entry 2, the second overwrites entry 4, the third is skipped, and 2 is returned. The
        ' return value is the number of entries overwritten.
        Dim chkList() As Integer = Nothing
        Dim index As Integer = 0
        Dim move As Integer = 0
        Dim i As Integer
        With destList
            ' Nothing is collected unless intStartIndex is below Count. Otherwise 0 is
            ' returned and destList is left untouched.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case v74.Device.Common.CEnumDefine.EEditFlag.Modified, v74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one for each target found, so index ends as the
                            ' number of targets.
                            ReDim Preserve chkList(index)
                            chkList(index) = i
                            index += 1
                    End Select
                Next
                ' Without any Modified target, sourceList is never scanned and 0 is returned.
                If index > 0 Then
                    For Each item As v34.Device.Address.CAbbr In sourceList  ' 全移行オブジェクトの内容を移行
                        ' Only source entries flagged Appended, Registered or Modified are
                        ' candidates. Entries with any other flag are skipped whatever their send
                        ' mode.
                        Select Case item.EditFlag
                            Case v34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v34.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(item) Then
                                    ' If there are more qualifying source entries than targets,
                                    ' the remaining source entries are not moved.
                                    If move >= index Then Exit For
                                    ' Passing the existing destList entry makes ConvertItem
                                    ' overwrite it in place instead of creating a new one. Its
                                    ' EditFlag is also replaced with the converted source flag.
                                    ConvertItem(item, .Item(chkList(move)))
                                    move += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With
        Return move

    End Function
    ''' <summary>
    ''' 送信モード判定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>送信モードがファクスディレイのアドレス帳は除外する</remarks>
    Private Shared Function IsEnableSendMode(ByVal source As v34.Device.Address.CAbbr) As Boolean
        ' Returns False only when the source send mode is NotRegistered; every other mode passes.
        Select Case source.WhatIsMySendMode
            Case v34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                v34.Device.Common.CEnumDefine.SendModeType.NotRegistered, v34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' When dest is supplied, as MoveCollection does, its existing sub-objects are reused and their
    ''' fields overwritten. Because dest is ByRef, a Nothing argument is replaced by the new
    ''' instance, and that same object is returned. Fields with no counterpart copied here keep
    ''' whatever dest already held.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v34.Device.Address.CAbbr, _
                                       Optional ByRef dest As v74.Device.Address.CAbbr = Nothing) As v74.Device.Address.CAbbr
        ' 追加インスタンス
        If dest Is Nothing Then
            dest = New v74.Device.Address.CAbbr
        End If
        Dim obj As v74.Device.Address.CAbbr
        Dim main As CSendConfiguration
        Dim sub1 As CNotificationMode
        Dim sub2 As CEmailInfo
        Dim item As CAddressInfo
        Dim sub3 As CFtpServerMode
        Dim sub4 As CSmbMode
        Dim sub5 As CBoxMode
        Dim sub7 As CIPAddressFaxMode
        Dim sub8 As CWebDavMode

        'Ver.3.2で追加された支流は削除

        'Ver.4.0で追加された支流
        obj = dest
        'アドレス帳Noの移行  '必須'
        'オプションほかのチェックはないのでここでコピー
        obj.AbbrNo = source.AbbrNo
        'オプション  '任意'
        obj.Name = source.Name
        'オプション  '任意'
        obj.SearchKey = source.SearchKey
        obj.IsWellUse = source.IsWellUse

        'Ver.4.01で追加された支流
        obj.EnableCommunicationSetting = source.EnableCommunicationSetting

        'ユーザー認証利用／ログイン管理認証による機能制限のため追加された支流（無いもので補う）
        obj.ReferLicence = New CReferLicence
        ' ReferLicence is always replaced by a new object, so earlier values on dest are
        ' discarded. The use mode and group number are fixed constants; only the possible level
        ' comes from the source.
        obj.ReferLicence.UseReferLicence = "Level"
        obj.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        obj.ReferLicence.ReferGroupNo = "0"

        ' main and the sub-object variables below are references into obj, so assigning through
        ' them changes dest directly. Each of those v74 sub-objects must already exist, or the
        ' first assignment through it throws a NullReferenceException.
        main = obj.SendConfiguration
        '1.GroupNo '必須'
        main.SendGroup = source.SendConfiguration.SendGroup 'オプション
        '2. NotificationMode Ver.3.2で変更

        ''Ver4.1で追加された支流
        sub1 = main.NotificationMode
        '送信成功時宛先通知  '任意
        sub1.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
        'ダイレクト指定でのメール送信項目
        sub1.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo  'オプション'

        ''Ver4.0で追加された支流
        sub2 = main.EmailInfo
        'メールの件名No '必須'
        sub2.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
        'メール本文No   '必須'
        sub2.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

        '3.宛先種別 '必須'
        'V4.1で追加されたオブジェクト
        main.TargetAddressType = source.SendConfiguration.TargetAddressType

        ' AddressInfo holds settings for every send mode (FTP, SMB, box, fax, IP fax, WebDAV). All
        ' of them are copied, whichever SendMode is selected.
        item = main.AddressInfo
        'ダイレクト送信方法 '必須'
        item.SendMode = source.SendConfiguration.AddressInfo.SendMode

        'V4.1で追加されたオブジェクト
        item.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo   'オプション'

        '4-1.FTPサーバ モード  '必須'
        sub3 = item.FtpServerMode
        sub3.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
        sub3.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
        sub3.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
        sub3.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address

        'V2.3で追加されたオブジェクト
        sub3.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
        sub3.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
        sub3.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
        'V3.1.1で追加されたオブジェクト
        sub3.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

        '4-2.SMB サーバ モード  '必須'
        sub4 = item.SmbMode
        sub4.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
        sub4.User = source.SendConfiguration.AddressInfo.SmbMode.User
        sub4.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
        sub4.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

        '4-3.BOX  '必須'
        sub5 = item.BoxMode
        sub5.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
        sub5.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

        '4-4.ファクスモード  '必須'
        item.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

        'Ver3.2オブジェクト削除に伴い 項目8-3,8-4,8-5 4-5,4-6,4-7 の移行は行わない。任意項目
        'V4.1で追加されたオブジェクト
        item.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo    'オプション'

        'V4.2で追加されたオブジェクト(SIP-FAX)
        item.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber 'オプション'

        '4-5.IPアドレスファクスモード  '必須'
        sub7 = item.IPAddressFaxMode
        sub7.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
        sub7.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

        'V4.1で追加されたオブジェクト
        '4-6. WebDAV モード   '必須'
        sub8 = item.WebDavMode
        sub8.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
        sub8.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
        sub8.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
        sub8.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
        sub8.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
        sub8.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
        sub8.User = source.SendConfiguration.AddressInfo.WebDavMode.User

        'V4.1で追加されたオブジェクト
        '5. アドレス帳No '条件/必須'
        item.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

        'V4.2で追加されたオブジェクト
        '6. グループアドレス帳No '任意'
        item.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

        'V4.41で追加されたオブジェクト
        '7. SMIME証明書設定(情報) 任意
        item.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
        item.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
        item.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
        item.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

        Dim i1 As CFaxConfiguration
        Dim i2 As CFaxCommonMode
        Dim i21 As CCommLine
        Dim i22 As CInOutSide
        Dim i3 As CFaxSendMode
        Dim j1 As CCapability
        Dim j11 As CResolutionCapability
        Dim j12 As CPaperCapability
        Dim j13 As CCompression
        '9. ファクス設定(情報) '任意'
        '     ただし、4-4にて項目の設定を行っている場合は条件付き必須'
        i1 = obj.FaxConfiguration
        ' The fax configuration is copied the same way, through references into
        ' obj.FaxConfiguration and its nested objects.
        i1.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

        'V3.2で追加/変更されたオブジェクト
        i2 = i1.FaxCommonMode
        i2.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

        i21 = i2.CommLine
        i21.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
        i21.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

        i2.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
        i2.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
        i2.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

        i22 = i2.InOutSide
        i22.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
        i22.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

        i2.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
        i2.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

        i3 = i1.FaxSendMode
        'V3.2で追加されたオブジェクト
        i3.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
        i3.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

        'V4.1で追加/変更されたオブジェクト
        i3.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

        'V4.11で追加されたオブジェクト
        i3.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
        i3.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

        Dim i31 As CTimer
        Dim i311 As CTimeAccessValue
        i31 = i3.Timer        'V4.13以降オプション
        'V4.41で追加されたオブジェクト
        i31.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
        i311 = i31.TimeAccessValue
        i311.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
        i311.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

        'V4.2で追加されたオブジェクト
        i3.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
        i3.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD


        'V4.1で追加されたオブジェクト
        '10-2. ifax機能利用条件をチェック '必須'
        j1 = i1.IfaxMode.Capability
        ' The iFax capability and resolution values go through CCommon.ChengeBoolean before
        ' assignment. The paper-width and compression flags below are assigned directly without
        ' conversion.
        j1.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
        j11 = j1.ResolutionCapability
        j11.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
        j11.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
        j11.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
        j11.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
        j11.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

        j12 = j1.PaperCapability
        j12.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
        j12.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
        j12.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

        j13 = j1.Compression
        j13.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
        j13.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
        j13.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
        j13.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

        '11. 操作権限の検証解除するか '必須'
        '削除　（v4の場合検証なし）

        '最後にエディットフラグをコピー
        obj.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        ' dest and obj are the same object, so the returned entry carries every copied value plus
        ' the converted edit flag.
        Return dest

    End Function

End Class
End Namespace
