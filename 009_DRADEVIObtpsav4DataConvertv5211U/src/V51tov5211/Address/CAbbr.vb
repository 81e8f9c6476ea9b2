' Converts address-book abbreviation entries from the V51 data objects to the V5211 data objects,
' one item or a whole collection at a time. There are two routes. CreateCollection and
' MoveCollection skip entries whose send mode is NotRegistered and copy fields one by one through
' ConvertItem. The Convert overloads take every entry, start from SetDefault(True) and copy
' through CTransferByReflection.Transfer. MoveCollection differs from CreateCollection by writing
' into objects already held in an existing V5211 collection instead of adding new ones, and every
' route ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V51tov5211.Common
Imports V51Def = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports V5211Def = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine

Namespace V51tov5211.Address
    Public Class CAbbr
        ''' <summary>
        '''　CAddressInfoの全項目のコピーを行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

            For Each item As DataObjectV51.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList; the kept entries stay in source order.
                If (IsEnableSendMode(item) = True) Then
                    ' Passing Nothing makes ConvertItem create a fresh V5211 object, and that new
                    ' object is what gets added.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 編集フラグを参照し、変更されている項目のみを移動する処理。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i, intCount As Integer
            ' intEditList holds the destList indices of the writable slots; it starts as Nothing
            ' and grows by one element through ReDim Preserve for each match, with intCount as its
            ' length.
            Dim intEditList() As Integer = Nothing
            intCount = 0
            Dim intMoveCount As Integer = 0

            ' destList is ByRef but is never reassigned here; only the items it already holds are
            ' changed, and none are added or removed.
            With destList
                '編集フラグが'該当のアイテムを検索
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1 Step 1
                        ' Only slots flagged Modified or Appended in the V5211 list are valid
                        ' targets, and any other flag skips to the next index. For example,
                        ' intStartIndex 2 over a list of 5 where item 2 is Modified, item 3 has
                        ' some other flag and item 4 is Appended gives intEditList = {2, 4} and
                        ' intCount = 2.
                        Select Case .Item(i).EditFlag
                            Case V5211Def.EEditFlag.Modified, V5211Def.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        'シリアルチェックecのキーを保存
                        ReDim Preserve intEditList(intCount)
                        intEditList(intCount) = i
                        intCount = intCount + 1 '編集されているアイテム数
                    Next

                    '全てのデータを移動した後
                    If intCount > 0 Then
                        For Each itemSource As DataObjectV51.Device.Address.CAbbr In sourceList
                            Select Case itemSource.EditFlag
                                ' Source items flagged Registered, Modified or Deleted whose send
                                ' mode is not NotRegistered are the ones moved. In the example
                                ' above, the first such item is written to index 2 and the second
                                ' to index 4, and a third would not be moved.
                                Case V51Def.EEditFlag.Registered, V51Def.EEditFlag.Modified, V51Def.EEditFlag.Deleted
                                    If (IsEnableSendMode(itemSource) = True) Then
                                        ' The nth qualifying source item fills the nth recorded
                                        ' slot. Once the recorded slots (intCount) run out, the
                                        ' remaining source items are not moved.
                                        If intMoveCount >= intCount Then Exit For
                                        ' Because the slot already holds an object, ConvertItem
                                        ' overwrites that object's fields instead of creating a
                                        ' new one; any member ConvertItem does not set keeps the
                                        ' slot's previous value.
                                        ConvertItem(itemSource, .Item(intEditList(intMoveCount))) 'copy data
                                        intMoveCount = intMoveCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots written, at most intCount; it is 0 when no
            ' destination slot or no source item qualified.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' Returns False only for the NotRegistered send mode reported by WhatIsMySendMode; every
        ''' other mode counts as sendable for CreateCollection and MoveCollection.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case V51Def.SendModeType.NotRegistered, _
                     V51Def.SendModeType.NotRegistered, _
                     V51Def.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies the V51 entry into dest by explicit assignment, group by group, and returns dest.
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller's
        ''' variable then points to; otherwise the existing object is filled in place. Unlike
        ''' Convert, this method makes no SetDefault call, so any member not assigned below keeps
        ''' its constructed or earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            ' Nullチェック
            If dest Is Nothing = True Then
                dest = New DataObjectV5211.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '-- 宛先情報
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' Eメール通知先設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ' Eメール宛先のサブジェクト&本文情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' アドレス情報
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode        '宛先として設定されている宛先の属性
                        '--Eメールモード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '--FTPモード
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
                        '--SMBモード
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '--BOXモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '--iFaxモード
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '--IpSipモード
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' FAXモード
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '--WEBDAVモード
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
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    ' The fax settings follow the same pattern: every value is copied as it is,
                    ' except the iFax resolution flags further down.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '  FAX共有設定情報
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability '--FAX機能
                        '--発信元情報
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
                    '  送信オプション
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '--送信タイマー
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '--送信タイマー時刻
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB                                    '送信SUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD                                    '送信パスワード
                    End With

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V51 resolution flags are strings and the V5211 ones are
                                ' Boolean, so each passes through ChengeBoolean, where an empty
                                ' string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '--用紙設定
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
                ' The edit flag is translated between the two enumerations by CCommon.GetEditFlag
                ' instead of being copied, and it is set last.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. An empty string gives False, and so does Nothing,
        ''' since VB compares Nothing as equal to "". Any other string goes to CBool, so "True" or
        ''' "1" gives True and "False" or "0" gives False, while text CBool cannot parse throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' 全件を変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every entry, including those whose send mode
            ' is NotRegistered, each through the reflection-based overload below and in source
            ' order.
            For Each source As DataObjectV51.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 単独の項目を変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            Dim dest As New DataObjectV5211.Device.Address.CAbbr
            ' SetDefault(True) fills dest with defaults first, so any member the transfer does not
            ' set keeps the value SetDefault gave it.
            dest.SetDefault(True)
            Dim transferObj As Object = dest
            ' Transfer receives dest typed as Object; the object returned is always dest, the
            ' instance created here.
            CTransferByReflection.Transfer(source, transferObj)
            ' EditFlag is set after the transfer, so the value mapped by CCommon.GetEditFlag is
            ' the one that stays, whatever the transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
