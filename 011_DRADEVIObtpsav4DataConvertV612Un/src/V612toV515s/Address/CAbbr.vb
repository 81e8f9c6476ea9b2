' Converts abbreviated-address entries from the V612 data model to the V515s model, either one at
' a time or as whole collections. CreateCollection and MoveCollection both filter source items
' through IsEnableSendMode and map fields explicitly through ConvertItem. ConvertItem fills a
' given destination or creates one. MoveCollection reuses destination slots flagged Modified or
' Deleted instead of appending. The Convert overloads skip the send-mode filter and copy onto a
' defaulted object through CTransferByReflection. Every path ends by mapping the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V612toV515s.Address

    Public Class CAbbr

        ''' <summary>
        '''  コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV515s.Device.Address.CAbbrCollection

            ' Only items for which IsEnableSendMode returns True are converted, so the result can
            ' be shorter than sourceList, with kept items in source order. Passing Nothing as the
            ' destination makes ConvertItem create a fresh V515s object for each item.
            Dim cList = New DataObjectV515s.Device.Address.CAbbrCollection
            For Each cI As DataObjectV612.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(cI) Then
                    cList.Add(CAbbr.ConvertItem(cI, Nothing))
                End If
            Next
            Return cList

        End Function

        ''' <summary>
        ''' コレクション移送
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">出力先コレクション</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>処理数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
                                      ByRef destList As DataObjectV515s.Device.Address.CAbbrCollection, _
                                      ByVal intStartIndex As Integer) As Integer

            ' Works in two passes. The first records, in ascending order, the indices of
            ' destination items from intStartIndex onward whose EditFlag is Modified or Deleted.
            ' The second fills those slots in order with eligible source items. Example: destList
            ' has 5 items, intStartIndex is 1, and items 2 and 4 are Modified, so intSaveIndex
            ' becomes {2, 4}. With three eligible source items, the first two overwrite slots 2
            ' and 4, the third is dropped, and 2 is returned.
            Dim intLoop As Integer
            ' Stays Nothing until the first matching slot, then grows by one element each time
            ' with ReDim Preserve, so its length always equals intCount.
            Dim intSaveIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            ' Counts slots actually overwritten; it is the return value and never exceeds
            ' intCount.
            Dim intCounter As Integer = 0

            With destList
                ' A start index past the last item skips both passes, leaves destList untouched
                ' and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intLoop = intStartIndex To .Count - 1
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '削除・更新の場合、対象インデックスを保持する
                                ReDim Preserve intSaveIndex(intCount)
                                intSaveIndex(intCount) = intLoop
                                intCount += 1
                        End Select
                    Next
                    ' With no reusable slots, source items are ignored entirely and 0 is returned.
                    If intCount > 0 Then
                        For Each cI As DataObjectV612.Device.Address.CAbbr In sourceList
                            ' Only source items whose edit flag appears in this case list are
                            ' candidates; any other flag skips the item without using up a slot.
                            Select Case cI.EditFlag
                                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '保持したインデックスに上書きする
                                    If IsEnableSendMode(cI) AndAlso intCounter < intCount Then
                                        ' The slot's existing AbbrNo is saved because ConvertItem
                                        ' copies the source AbbrNo over it. Restoring it
                                        ' afterwards keeps the destination's number while every
                                        ' other mapped field, including EditFlag, is replaced.
                                        Dim strAbbrNo As String = .Item(intSaveIndex(intCounter)).AbbrNo
                                        CAbbr.ConvertItem(cI, .Item(intSaveIndex(intCounter)))
                                        .Item(intSaveIndex(intCounter)).AbbrNo = strAbbrNo
                                        intCounter += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Can be less than the number of eligible source items when the saved slots run out.
            Return intCounter
        End Function

        '任意のアカウント方式で指定された時はFalseを返す
        Private Shared Function IsEnableSendMode(source As DataObjectV612.Device.Address.CAbbr) As Boolean
            Dim result As Boolean

            'Sharp、任意は移送対象外
            Select Case source.WhatIsMySendMode
                ' Returns False when the source's WhatIsMySendMode matches the value in this case
                ' and True for every other mode; CreateCollection and MoveCollection use the
                ' result to drop items.
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    result = False
                Case Else
                    result = True
            End Select
            Return result

        End Function

        ''' <summary>
        '''  単一要素の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">出力先（省略可）</param>
        ''' <returns>出力先オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV515s.Device.Address.CAbbr) As DataObjectV515s.Device.Address.CAbbr

            ' dest is ByRef: when the caller passes a variable holding Nothing, a new V515s object
            ' is created and written back to that variable; otherwise the existing object is
            ' filled in place and returned. Nested objects such as SendConfiguration and
            ' FaxConfiguration and their children are not created here, so they must already exist
            ' on dest.
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'ReferLicence
                .ReferLicence = New CReferLicence
                ' ReferLicence is always replaced by a new object, discarding whatever dest held.
                ' Only ReferPossibleLevel comes from the source, while UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0" whatever the source says.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                With .SendConfiguration
                    'SendGroup
                    .SendGroup = source.SendConfiguration.SendGroup
                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    ' TargetAddressType and every per-mode block below are copied regardless of
                    ' SendMode, so settings for modes the entry does not use (for example FTP
                    ' fields on an e-mail entry) carry over as well.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FtpServerMode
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
                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' AddressInfo has its own AbbrNo and GroupAbbrNo, separate from the
                        ' top-level AbbrNo. MoveCollection restores only the top-level one, so
                        ' this inner value always follows the source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' CertSize and CertData are assigned independently, so they agree only as
                        ' far as the source pair does.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'FaxConfiguration
                With .FaxConfiguration
                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'FaxCommonMode
                    With .FaxCommonMode
                        'FaxCapability
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' Reads the destination values, so it must stay after both assignments.
                        ' ECM off is cleared whenever the V.34 modem is on, so dest never holds
                        ' ECM off together with V.34 on. Example: source IsEcmOFF = True with
                        ' IsV34ModemOFF = False gives dest IsEcmOFF = False; with IsV34ModemOFF =
                        ' True the source value is kept.
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If
                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        'NumberOfOriginal
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    'FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'IfaxMode
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability
                            With .ResolutionCapability
                                ' The source holds these resolution flags as strings and the
                                ' destination as Booleans; ChengeBoolean turns empty text into
                                ' False and parses the rest.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'PaperCapability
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
                ' The edit flag is mapped last through CCommon.GetEditFlag rather than copied,
                ' because the two models use distinct EEditFlag enum types.
                .EditFlag = UnityToUnity.V612toV515s.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest

        End Function

        ''' <summary>
        '''  String->bool変換
        ''' </summary>
        ''' <param name="strParam">string型bool文字列</param>
        ''' <returns>bool値</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch, since VB's = treats Nothing as equal to an empty
            ' string. Other text goes to CBool: "True" or "False" in any letter case and numeric
            ' strings convert ("0" gives False), while any other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        '''  コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>出力先コレクション</returns>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV515s.Device.Address.CAbbrCollection

            ' Converts every item with no send-mode filter, unlike CreateCollection, so the output
            ' matches sourceList in count and order.
            Dim destlist As New DataObjectV515s.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV612.Device.Address.CAbbr In sourceList
                destlist.Add(Convert(sourceItem))
            Next
            Return destlist
        End Function

        ''' <summary>
        ''' Builds the destination by reflection instead of ConvertItem's field-by-field mapping.
        ''' This method itself applies neither the fixed ReferLicence values nor the ECM/V.34
        ''' adjustment made there.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV515s.Device.Address.CAbbr

            Dim dest As New DataObjectV515s.Device.Address.CAbbr
            ' Defaults are set before the copy, so values written by Transfer take precedence and
            ' anything it leaves untouched keeps its default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, DirectCast(dest, Object))
            ' Set after Transfer so the mapped value is final whatever the reflective copy wrote
            ' to EditFlag.
            dest.EditFlag = UnityToUnity.V612toV515s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
