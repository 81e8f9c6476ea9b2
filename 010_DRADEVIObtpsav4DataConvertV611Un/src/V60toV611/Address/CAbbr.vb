' Converts V60 abbreviated-dial address entries and their collections into V611 objects in one of
' two ways: by explicit field-by-field copying (CreateCollection, MoveCollection, ConvertItem) or
' by reflection transfer over defaults (the Convert overloads). CreateCollection and
' MoveCollection first pass each source through IsEnableSendMode and then hand each kept entry to
' ConvertItem. CreateCollection builds a new collection, while MoveCollection overwrites existing
' destination entries in place. ConvertItem uses ChengeBoolean for the string-based resolution
' flags and Common.CCommon.GetEditFlag to map the edit flag between versions. The Convert
' overloads apply no send-mode filtering at all.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V60toV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V60toV611.Address
    ''' <summary>
    ''' Holds only Shared functions and no fields, so its methods share no state and can be called
    ''' in any order.
    ''' </summary>
    Public Class CAbbr
#Region " 宛先 "

        '20160126 add START
        ''' <summary>
        ''' 短縮コレクション変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換結果短縮コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V60.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            ' A fresh collection that holds only converted entries; an empty sourceList yields an
            ' empty collection.
            Dim convertedList As New DataObjectV611.Device.Address.CAbbrCollection
            For Each source As V60.Device.Address.CAbbr In sourceList

                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList and positions need not line up with it.
                If IsEnableSendMode(source) = False Then
                    'FaxServer系モードの場合はSkip
                    Continue For
                End If

                ' Passing Nothing makes ConvertItem allocate a new V611 entry, which is then
                ' added, keeping source order.
                convertedList.Add(ConvertItem(source, Nothing))
            Next
            Return convertedList
        End Function
        ''' <summary>
        ''' Pairs changed V60 entries with already-changed slots of destList, in order, overwrites
        ''' those slots in place, and returns how many were written. Example: destList has 5 items,
        ''' intStartIndex is 2, and items 2 and 4 are Appended or Modified, giving slots [2, 4].
        ''' Sendable sources flagged unchanged, Appended, Deleted, Modified fill slot 2 with the
        ''' second source and slot 4 with the third, then stop at the fourth, returning 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V60.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Stays Nothing when no slot qualifies; it is only read after intIndexCount has been
            ' checked to be above zero.
            Dim intIndexList() As Integer = Nothing     '編集対象index格納用
            Dim intIndexCount As Integer = 0
            Dim intResultCount As Integer = 0
            With destList
                '新規追加の編集対象indexを抽出し配列に次々と格納
                '＝新規追加分が格納されているindexまで検索する
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one element per match while keeping earlier
                                ' indexes, so it ends with exactly intIndexCount entries in
                                ' ascending order.
                                ReDim Preserve intIndexList(intIndexCount)
                                intIndexList(intIndexCount) = i
                                intIndexCount += 1
                        End Select
                    Next
                    If intIndexCount > 0 Then
                        '変換元にある追加データからどんどん変換する
                        For Each source As V60.Device.Address.CAbbr In sourceList
                            ' Source entries flagged ADD, MODIFY or DELETE are eligible, and
                            ' unchanged ones take no slot. Eligible sources beyond the collected
                            ' slots are not moved.
                            Select Case source.EditFlag
                                Case V60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     V60.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Filtered-out sources are skipped before the slot check, so
                                    ' they never consume a destination slot.
                                    If IsEnableSendMode(source) = False Then Continue For
                                    If intResultCount >= intIndexCount Then Exit For
                                    ' The slot's object is not Nothing, so ConvertItem writes into
                                    ' it rather than allocating; members ConvertItem does not set
                                    ' keep the slot's earlier values.
                                    ConvertItem(source, _
                                                .Item(intIndexList(intResultCount)))
                                    intResultCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Equals the number of overwritten slots; collected slots beyond this count keep their
            ' old content.
            Return intResultCount
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is NotRegistered, and True for every other
        ''' mode; both collection builders above use it to skip such entries, while the Convert
        ''' overloads never call it.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V60.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case V60.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V60.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V60.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    'FaxServer系関連は除外
                    Return False
            End Select
            Return True

        End Function
        '20160126 add END
        Public Shared Function ConvertItem(ByVal source As V60.Device.Address.CAbbr, _
                                           ByRef dest As V611.Device.Address.CAbbr) As V611.Device.Address.CAbbr
            ' Never calls SetDefault. With Nothing it allocates a fresh entry; otherwise it
            ' updates the given object in place and returns that same object, so the ByRef dest
            ' and the return value refer to one instance.
            If dest Is Nothing Then dest = New V611.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' A new ReferLicence object replaces any existing one, so a reused destination
                ' loses its earlier licence settings instead of merging them.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                With .ReferLicence
                    .UseReferLicence = "Level"      '登録利用権限レベルを初期設定する必要があるため、強制的にLevelとする
                    .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                    .ReferGroupNo = "0"             'V60の仕様踏襲のため、強制的に"0"を設定
                End With
                ' SendConfiguration and its nested parts are only written into, never created
                ' here, so they must already exist on dest (and on source); a Nothing part would
                ' raise a NullReferenceException.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        '20150717 add START
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '20150717 add END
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
                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                        '20130828 modify Start
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        '20130828 modify End
                    End With
                End With
                ' Only Model is carried over for NetworkFaxMode; its other members on dest are
                ' left as they were.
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
                                ' Hour and Minute are copied without any range check here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        'Ifax仕様追加に伴う変更
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' These resolution values go through ChengeBoolean, which takes a
                                ' String: "True" gives True and "" gives False.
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
                ' The edit flag is converted between the two versions' enum types through
                ' GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Nothing compares equal to "" in Visual Basic, so both give False. Any other text goes
        ''' through CBool, which accepts "True"/"False" in any case and numeric strings (nonzero is
        ''' True), and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
#End Region

#Region " 短縮コレクション変換処理 "
        ''' <summary>
        ''' Unlike CreateCollection, converts every source entry, NotRegistered ones included,
        ''' through the reflection-based item Convert; output order matches input.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CAbbrCollection) As V611.Device.Address.CAbbrCollection
            Dim convertedList As New V611.Device.Address.CAbbrCollection
            For Each source As V60.Device.Address.CAbbr In sourceList

                convertedList.Add(Convert(source))
            Next
            Return convertedList
        End Function
#End Region

#Region " 短縮項目変換処理 "

        ''' <summary>
        ''' Builds a new item rather than filling an existing one: SetDefault(True) runs first,
        ''' reflection copies matching properties next, and EditFlag is set last.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V60.Device.Address.CAbbr) As V611.Device.Address.CAbbr
            Dim convertedItem As New V611.Device.Address.CAbbr
            convertedItem.SetDefault(True)
            ' CObj passes the target as Object. Any property Transfer leaves untouched keeps the
            ' value from SetDefault(True). EditFlag is assigned afterwards so that the mapped
            ' value replaces whatever Transfer wrote.
            CTransferByReflection.Transfer(source, CObj(convertedItem))
            '変換が必要な属性については変換をしてから代入する。
            convertedItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return convertedItem
        End Function
#End Region
    End Class
End Namespace
