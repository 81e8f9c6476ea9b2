' Converts address-book abbreviated-dial entries from the V521 data objects into their V66
' counterparts, either into a new collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both screen each source entry with IsEnableSendMode and hand
' the entries that pass to ConvertItem, which copies fields one by one into a new or supplied V66
' entry. ChengeBoolean serves ConvertItem for the resolution values. The two Convert overloads
' take another route: no send-mode screening, a defaulted destination and a reflection-based copy.
' Every path ends by setting the destination EditFlag from the source flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V521toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Namespace V521toV66.Address
    Public Class CAbbr
        ''' <summary>
        ''' コレクションオブジェクトで返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) _
                    As DataObjectV66.Device.Address.CAbbrCollection
            ' The result is built fresh, so an empty source gives an empty collection, and kept
            ' entries follow the source order.
            Dim intRet As New DataObjectV66.Device.Address.CAbbrCollection
            Dim listOneData As DataObjectV521.Device.Address.CAbbr
            For Each listOneData In sourceList
                ' Entries that IsEnableSendMode rejects are dropped, so the result may hold fewer
                ' items than sourceList.
                If IsEnableSendMode(listOneData) Then
                    ' Passing Nothing makes ConvertItem create a new V66 entry, and that new entry
                    ' is what gets added.
                    intRet.Add(ConvertItem(listOneData, Nothing))
                End If
            Next
            Return intRet
        End Function
        ''' <summary>
        ''' すべてのコピーを行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, _
                ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) _
                As Integer
            ' Works in two passes. The first pass collects the positions from intStartIndex onward
            ' whose entries are flagged Appended or Modified. The second pass overwrites those
            ' positions in order with converted source entries. Example: destList holds 5 entries,
            ' indices 1 and 3 are flagged, intStartIndex is 1, and three source entries qualify.
            ' intChangeIndex becomes {1, 3}, the first two qualifying entries overwrite items 1
            ' and 3, the third is ignored, and 2 is returned.
            Dim i As Integer
            Dim index As Integer
            ' Holds the destination indices to overwrite. It stays Nothing until the first flagged
            ' entry is found, and index counts its filled slots.
            Dim intChangeIndex() As Integer = Nothing
            index = 0
            ' count is both the number of entries written so far and the next slot of
            ' intChangeIndex to use.
            Dim count As Integer = 0
            Dim listOneData As DataObjectV521.Device.Address.CAbbr

            ' When intStartIndex is past the last index of destList, nothing is scanned or written
            ' and 0 is returned. destList is never grown here, so new entries are never appended
            ' by this method.
            With destList
                ' Overwrites existing destination entries in place instead of appending.
                If intStartIndex <= .Count - 1 Then
                    '変更すべき場所の検索
                    For i = intStartIndex To .Count - 1 Step 1
                        ' Only Appended and Modified entries become targets. Their empty Case
                        ' branches fall through to the recording step below, while every other
                        ' flag skips to the next index.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        '変更すべき場所の設定
                        ReDim Preserve intChangeIndex(index)
                        intChangeIndex(index) = i
                        index = index + 1
                    Next i
                    ' With no flagged destination entries, the source is never read and 0 is
                    ' returned.
                    If index > 0 Then
                        For Each listOneData In sourceList
                            ' Only source entries whose EditFlag is Registered are candidates. Any
                            ' other flag skips the entry without using a target slot.
                            Select Case listOneData.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(listOneData) Then
                                        ' Once every recorded target has been filled, the
                                        ' remaining source entries are left unconverted.
                                        If count >= index Then Exit For
                                        ' The existing destination item is passed, so ConvertItem
                                        ' fills it in place instead of creating a new entry. Its
                                        ' EditFlag is then replaced with the value mapped from
                                        ' this source entry's flag.
                                        ConvertItem(listOneData, .Item(intChangeIndex(count)))
                                        count = count + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' count only advances inside the writing loop, so it is 0 whenever the start index is
            ' out of range or no target was flagged.
            Return count
        End Function
        ''' <summary>
        ''' サポート対象の送信モードかのチェック
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>True=サポートしている  False=対象外</returns>
        ''' <remarks>設定可能な送信モードを選択リストは 送信モード/宛先のみ</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean
            ' The decision rests only on the mode reported by WhatIsMySendMode. NotRegistered
            ' gives False and every other mode gives True, so CreateCollection and MoveCollection
            ' skip only NotRegistered entries.
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    '設定不能 (ファクシミリ)
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, _
                                 ByRef dest As DataObjectV66.Device.Address.CAbbr) _
                                 As DataObjectV66.Device.Address.CAbbr
            ' Copies field by field from source into dest and returns dest. When dest is Nothing,
            ' a new V66 entry is created first, and because dest is ByRef the caller's variable
            ' receives it. Unlike Convert, no SetDefault call is made, so members not listed here
            ' keep whatever dest already held. The nested objects below SendConfiguration and
            ' FaxConfiguration are written into, not created, so dest must already hold them or a
            ' NullReferenceException follows.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence alone is replaced by a new object on every call, so any values held
                ' on the previous one are discarded.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                ' UseReferLicence and ReferGroupNo are set to fixed strings instead of being
                ' copied; only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Each nested With block names a destination object, while the right-hand sides
                ' spell out the full source path.
                With .SendConfiguration
                    'SendConfiguration部をセットする
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationModeをセットする
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'NotificationMode/EmailModeをセットする
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'EmailInfoをセットする
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    'TargetAddressTypeをセットする
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfoをセットする
                    With .AddressInfo
                        ' Every per-mode block below is copied whatever the SendMode value is, so
                        ' settings for modes the entry does not use are carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'SendMailModeをセットする
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'ServerModeをセットする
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

                        'SmbModeをセットする
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BoxModeをセットする
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FaxModeをセットする
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'IfaxModeをセットする
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SipFaxModeをセットする
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddressFaxModeをセットする
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebdavModeもセットする
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '最後にグループアドレスの宛先を入れる
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' GroupAbbrNo and the AbbrNo just before it belong to AddressInfo and are
                        ' distinct from the entry-level AbbrNo copied at the top.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is filled member by member into the existing object, while
                        ' SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'faxConfigration以下をコピー
                With .FaxConfiguration

                    ' Model is the only NetworkFaxMode value carried over.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '[1]FaxCommonModeの追加
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '[1]FaxCommonModeのCommLineの追加
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        '[1]FaxCommonModeのIsOverseas/IsEcmOFF/IsV34ModemOFFの追加
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '[1]FaxCommonModeのInOutSideの追加
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '原稿枚数/最終チェックの追加
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '[1]FaxSendModeの追加
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '[1]FaxSendModeのTimerの追加
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' The timer time is copied as separate Hour and Minute values,
                                ' with no range check here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IfaxModeのcapablityの追加
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '原稿認識の追加
                            With .ResolutionCapability
                                ' The source resolution values are read through ChengeBoolean, so
                                ' an empty value becomes False instead of failing conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '原稿サイズの追加
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '圧縮方式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' The edit flag is set last, after all data fields, and is derived through
                ' CCommon.GetEditFlag instead of copied. For MoveCollection this replaces the
                ' Appended or Modified flag the target entry had.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 文字列をブール型に変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, since VB compares Nothing as equal
            ' to an empty string. Any other text goes to CBool, which accepts True or False in any
            ' letter case and numeric text (zero is False, other numbers are True). CBool throws
            ' InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' コピー処理(コレクション)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) _
                                                          As DataObjectV66.Device.Address.CAbbrCollection
            ' Converts every entry without the send-mode screening that CreateCollection applies,
            ' so the result has exactly as many items as sourceList, in the same order.
            Dim intRet As New DataObjectV66.Device.Address.CAbbrCollection
            Dim listOneData As DataObjectV521.Device.Address.CAbbr
            For Each listOneData In sourceList
                intRet.Add(Convert(listOneData))
            Next
            Return intRet
        End Function
        ''' <summary>
        ''' コピー処理(単体アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) _
                                                     As DataObjectV66.Device.Address.CAbbr
            Dim dest As New DataObjectV66.Device.Address.CAbbr

            ' Defaults are applied before the reflection copy, so destination members the copy
            ' leaves untouched keep their default values.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the reflection copy, so the value mapped through
            ' CCommon.GetEditFlag is what the result carries.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
