' Converts address-book data from the V50 data objects into the v52.11.00 (DataObjectV5211)
' objects for three kinds of entry: abbreviated addresses, group addresses and program keys. CAbbr
' has two routes. CreateCollection and MoveCollection filter entries through IsEnableSendMode and
' copy them field by field with ConvertItem. Convert copies through CTransferByReflection onto an
' object already set to its defaults. MoveCollection writes into an existing destination
' collection by reusing its edited slots, while the other collection methods build a new
' collection. Each converted item ends with its V50 edit flag mapped to the V5211 one by
' CCommon.GetEditFlag.
Namespace V50tov5211.Address

    ''' <summary>
    ''' Holds only shared functions and keeps no state between calls, so the conversions can be
    ''' called in any order.
    ''' </summary>
    Public Class CAbbr
        '*************************************	モジュール説明	*****************************************
        '	機能	： V50 => v52.11.00 変換
        '***************************************************************************************************

        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            ' Entries are added in source order. An entry whose send mode is None or NotRegistered
            ' is dropped, so the result can be shorter than sourceList. The source edit flag is
            ' not checked here, so an entry flagged Deleted is still converted and carries its
            ' mapped flag.
            Dim retCollection As New DataObjectV5211.Device.Address.CAbbrCollection()
            Dim source As DataObjectV50.Device.Address.CAbbr
            Dim dest As DataObjectV5211.Device.Address.CAbbr
            ' 送信モード未設定削除
            For Each source In sourceList
                If (IsEnableSendMode(source)) Then
                    ' Passing Nothing makes ConvertItem build a fresh object, so each added entry
                    ' is a new instance not shared with any other collection.
                    dest = ConvertItem(source, Nothing)
                    retCollection.Add(dest)
                End If
            Next

            Return (retCollection)
        End Function

        ''' <summary>
        ''' Overwrites edited slots of an existing V5211 collection with qualifying V50 entries and
        ''' returns how many were written. A slot is an entry at or after intStartIndex whose
        ''' EditFlag is Appended or Modified. A source qualifies when its flag is Registered,
        ''' Appended or Modified and its send mode is set. Example: destList flags Registered,
        ''' Modified, Deleted, Appended, Modified with intStartIndex 2 give slots {3, 4}. With three
        ''' qualifying sources, the first two are written and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
            ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' Counts the slots found and also marks the next free position in arrEditItemList. As
            ' an unassigned Integer it starts at 0.
            Dim intEditItemIdx As Integer
            Dim source As DataObjectV50.Device.Address.CAbbr
            Dim retRegCount As Integer = 0
            ' Starts as Nothing and grows by one element per slot through ReDim Preserve, so slot
            ' indices stay in ascending order.
            Dim arrEditItemList() As Integer = Nothing
            Dim intIdx As Integer
            ' destList is ByRef, but only its items are read and changed. The collection reference
            ' itself is never replaced.
            With destList
                ' The slot search runs only when intStartIndex is at or below the last index.
                ' Otherwise nothing is changed and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    For intIdx = intStartIndex To (.Count - 1)
                        ' An entry whose flag is not Appended or Modified, whether Deleted or any
                        ' other value, is never used as a slot.
                        Select Case .Item(intIdx).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                '編集対象
                                ReDim Preserve arrEditItemList(intEditItemIdx)
                                arrEditItemList(intEditItemIdx) = intIdx
                                intEditItemIdx += 1
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '編集修正なしと同じ
                        End Select
                    Next

                    ' With no slots, the source list is not enumerated at all and the function
                    ' returns 0.
                    If intEditItemIdx > 0 Then
                        For Each source In sourceList
                            With source
                                Select Case .EditFlag
                                    ' Sources flagged Deleted, or with any flag not listed here,
                                    ' take no slot. A slot is therefore used only by an entry that
                                    ' is actually written.
                                    Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended _
                                        , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                        If (IsEnableSendMode(source)) Then
                                            ' Each qualifying source entry takes the next slot in
                                            ' order, and once the slots run out the remaining
                                            ' entries are not moved. With slots {2, 4}, the
                                            ' first qualifying entry fills index 2 and the second
                                            ' fills index 4.
                                            If retRegCount >= intEditItemIdx Then Exit For
                                            ' ConvertItem overwrites the top-level AbbrNo with the
                                            ' source number, so the slot's own number is saved
                                            ' here and restored after the copy. The slot keeps its
                                            ' number, while every other field, including
                                            ' AddressInfo.AbbrNo and EditFlag, comes from the
                                            ' source.
                                            Dim strAbbrNo As String = destList.Item(arrEditItemList(retRegCount)).AbbrNo
                                            ' The slot's object is not Nothing, so ConvertItem
                                            ' updates it in place and creates no new entry.
                                            Call ConvertItem(source, destList.Item(arrEditItemList(retRegCount)))
                                            destList.Item(arrEditItemList(retRegCount)).AbbrNo = strAbbrNo
                                            retRegCount += 1
                                        End If
                                    Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                        '編集削除なら何もしない
                                End Select
                            End With
                        Next
                    End If
                End If
            End With

            ' The count lies between 0 and the number of slots found. Sources left over once the
            ' slots are used up are not counted.
            Return (retRegCount)
        End Function

        ''' <summary>
        ''' Decides whether a V50 entry has a usable send mode. None and NotRegistered give False,
        ''' and any other value from WhatIsMySendMode leaves the initial True.
        ''' </summary>
        Private Shared Function IsEnableSendMode( _
            ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean

            Dim retFlag As Boolean = True
            ' 送信モード
            Select Case source.WhatIsMySendMode()
                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None _
                    , DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    retFlag = False
            End Select

            Return (retFlag)
        End Function

        ''' <summary>
        ''' Copies the listed V50 fields into a V5211 entry and returns that entry. When dest is
        ''' Nothing, a new object is created, and because dest is ByRef the caller's variable then
        ''' refers to it too; otherwise dest is updated in place. The nested With blocks read
        ''' sub-objects such as SendConfiguration and FaxConfiguration from dest, so those must
        ''' exist or a NullReferenceException is thrown. Fields not named here keep whatever value
        ''' dest already had.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV50.Device.Address.CAbbr _
            , ByRef dest As DataObjectV5211.Device.Address.CAbbr) _
            As DataObjectV5211.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.Address.CAbbr()
            End If

            With dest
                '番号（送信）
                .AbbrNo = source.AbbrNo

                '名称
                .Name = source.Name

                '検索キー
                .SearchKey = source.SearchKey

                '良く使う
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '送信設定
                With .SendConfiguration
                    '宛先：送信グループ
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        '通知モード：
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            '） 宛先
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With


                    '件名／本文
                    With .EmailInfo
                        '件名
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        '本文
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先タイプ
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '送信モード
                    With .AddressInfo
                        '送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Eメール
                        With .EmailMode
                            'To
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'Fileモード（FTPサーバ）
                        With .FtpServerMode
                            'User
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            'Password
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            'Folder
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            'Address
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            'PortNo
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            'IsProxy
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            'IsAnonymous
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            'IsPassive
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        'ファイルモード
                        With .SmbMode
                            '　Host
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            '   User
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            '   Password
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            'Folder
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Ｂｏｘモード
                        With .BoxMode
                            'Ｂｏｘ名
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name

                            'BoxID
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'ファックスモード
                        With .FaxMode
                            'ファックス番号
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        With .IfaxMode
                            'To
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        With .SipFaxMode
                            'ファックス番号
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            'Ｈｏｓｔ名
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            'ポート番号
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavモード
                        With .WebDavMode
                            'Address
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            'Folder
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            'IsProxy
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            'IsSsl
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            'Password
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            'PortNo
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            'User
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' The address info carries its own AbbrNo and GroupAbbrNo, separate from
                        ' the entry's top-level AbbrNo, and both are copied from the source
                        ' unchanged.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FAX設定
                With .FaxConfiguration

                    ''通信機器種別
                    With .NetworkFaxMode
                        'モデル
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    With .FaxCommonMode

                        'Faxして
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'ＦＡＸ回線
                        With .CommLine
                            '回線種別AupdateType
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            'ＬINE1～4　最大値
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        'IsOverseas
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'IsEcmOFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'IsV34ModemOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ''来信制限
                        With .InOutSide
                            'Enable
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            'Side
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        '読取り枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '伝票チェック使用
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '送信設定
                    With .FaxSendMode
                        'IsQuickSend
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        'IsPasswordSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        'IsPollingSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        'IsFCode
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        'IdSend
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'タイマー
                        With .Timer
                            'タイマー有効・無効
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'TimeAccessValue
                            With .TimeAccessValue
                                'Hour
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour

                                'Minute
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With

                        'TxSUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        'TxPWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    With .IfaxMode
                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability


                            ' Unlike the paper-width and compression flags, which are copied
                            ' directly, the resolution flags pass through ChengeBoolean, which
                            ' takes a String.
                            With .ResolutionCapability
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

                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                            End With

                        End With

                    End With
                End With

                ' The flag is set last and mapped from the V50 enum. In MoveCollection this
                ' replaces the slot's Appended or Modified flag with the source's mapped flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. An empty string, or Nothing, which VB's = treats as
        ''' equal to an empty string, gives False. Other text goes through CType, which accepts True
        ''' or False in any letter case and numeric text, so "0" gives False and "1" gives True. Any
        ''' other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return (CType(strParam, Boolean))
            End If
        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode or edit-flag filter, unlike CreateCollection. The
        ''' result therefore has exactly as many entries as sourceList, in the same order.
        ''' </summary>
        Public Shared Function Convert( _
            ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            Dim retCollection As New DataObjectV5211.Device.Address.CAbbrCollection()
            Dim source As DataObjectV50.Device.Address.CAbbr
            For Each source In sourceList
                retCollection.Add(Convert(source))
            Next

            Return (retCollection)
        End Function

        Public Shared Function Convert( _
            ByVal source As DataObjectV50.Device.Address.CAbbr _
            ) As DataObjectV5211.Device.Address.CAbbr

            Dim objReflection As Object
            Dim retDest As DataObjectV5211.Device.Address.CAbbr

            ' SetDefault runs before the transfer, so any property the reflection copy does not
            ' set keeps the value SetDefault gave it.
            retDest = New DataObjectV5211.Device.Address.CAbbr()
            retDest.SetDefault(True)
            ' Transfer takes the destination as Object, so the typed reference is held in an
            ' Object variable. Both variables refer to the same instance, so the changes show on
            ' retDest.
            objReflection = retDest
            ' The edit flag is assigned after Transfer from the mapped V50 value, so whatever the
            ' reflection copy left in EditFlag is replaced by the GetEditFlag result.
            CTransferByReflection.Transfer(source, objReflection)

            '編集状態
            retDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (retDest)
        End Function
    End Class

    Public Class CGroupAbbr
        '*************************************	モジュール説明	*****************************************
        '	機能	： V50 => v52.11.00 変換
        '***************************************************************************************************

        Public Shared Function Convert( _
			ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection _
		) As DataObjectV5211.Device.Address.CGroupAbbrCollection

            ' One converted entry per source entry, in source order, with no filtering.
            Dim retCollection As New DataObjectV5211.Device.Address.CGroupAbbrCollection()
            Dim source As DataObjectV50.Device.Address.CGroupAbbr
            For Each source In sourceList
                retCollection.Add(Convert(source))
            Next

            Return (retCollection)
        End Function

        ''' <summary>
        ''' Builds a group entry by copying each field by hand. SetDefault(True) runs first, so any
        ''' field not copied keeps its default.
        ''' </summary>
        Public Shared Function Convert( _
			ByVal source As DataObjectV50.Device.Address.CGroupAbbr _
		) As DataObjectV5211.Device.Address.CGroupAbbr

            Dim retDest As DataObjectV5211.Device.Address.CGroupAbbr

            retDest = New DataObjectV5211.Device.Address.CGroupAbbr()
            retDest.SetDefault(True)

            '  グループアドレス帳インデックス

            retDest.GroupAbbrNo = source.GroupAbbrNo

            '  グループ名
            retDest.Name = source.Name

            '  送信グループ
            retDest.SendGroup = source.SendGroup

            '  アドレス帳番号リスト
            retDest.AbbrNoList = New DataObjectV5211.Device.Address.Parameter.CAbbrNoList()

            ' AbbrNoList is replaced by a new list, and each source number is appended in order as
            ' a String. Duplicates are kept, and an empty source list gives an empty list.
            Dim arrayData As String
            For Each arrayData In source.AbbrNoList
                retDest.AbbrNoList.Add(arrayData)
            Next

            '  型名
            retDest.Model = source.Model

            '  編集状態
            retDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (retDest)
        End Function

    End Class

    Public Class CProgramKey
        '*************************************	モジュール説明	*****************************************
        '	機能	： V50 => v52.11.00 変換
        '***************************************************************************************************

        Public Shared Function Convert( _
                ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) _
            As DataObjectV5211.Device.Address.CProgramKeyCollection

            ' One converted key per source key, in source order, with no filtering.
            Dim retCollection As New DataObjectV5211.Device.Address.CProgramKeyCollection()
            Dim source As DataObjectV50.Device.Address.CProgramKey
            For Each source In sourceList
                retCollection.Add(Convert(source))
            Next

            Return (retCollection)
        End Function

        Public Shared Function Convert( _
                ByVal source As DataObjectV50.Device.Address.CProgramKey) _
            As DataObjectV5211.Device.Address.CProgramKey

            Dim objReflection As Object
            Dim retDest As DataObjectV5211.Device.Address.CProgramKey

            ' Follows the same route as CAbbr.Convert: defaults first, then the reflection
            ' transfer, then the mapped edit flag, which replaces whatever the transfer left.
            retDest = New DataObjectV5211.Device.Address.CProgramKey()
            retDest.SetDefault(True)
            objReflection = retDest

            Call CTransferByReflection.Transfer(source, objReflection)

            retDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (retDest)
        End Function
    End Class

End Namespace
