' Converts address entries from the v3.4 data objects into v5.3 ones. CreateCollection builds a
' new list, and MoveCollection overwrites selected existing destination entries in order. Both
' skip any source entry that IsEnableSendMode rejects and leave field copying to ConvertItem.
' ConvertItem writes into dest's nested configuration objects, forces the refer licence into level
' mode with group "0", turns the Internet-fax capability values into booleans through
' CCommon.ChengeBoolean, and maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V34toV53.Common

Namespace V34toV53.Address
Public Class CAbbr

#Region "Class Method"
    ''' <summary>
    ''' CAbbrCollectionの変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>ConvertItemのデータ移送を担っています
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection
        ' Entries with a None send mode are dropped, so the result can be shorter than the source
        ' and positions do not line up by index.
        Dim returnList As New DataObjectV53.Device.Address.CAbbrCollection()

        For Each item As DataObjectV34.Device.Address.CAbbr In sourceList
            If Not IsEnableSendMode(item) Then
                ' 無効送信モードの場合は、移行対象にしない
                Continue For
            End If
            ' Passing Nothing makes ConvertItem create a new destination object for each kept
            ' entry.
            returnList.Add(ConvertItem(item, Nothing))
        Next item

        Return returnList
    End Function

    ''' <summary>
    ''' 変換前コレクションを変換後コレクションへ移行する
    ''' </summary>
    ''' <param name="sourceList">移行元コレクション</param>
    ''' <param name="destList">移行後コレクション</param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>移行したアイテム数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' count ends as the number of destination slots found; targetItem counts the slots filled
        ' and is the return value.
        Dim count As Integer
        Dim i As Integer
        Dim sourceIndexs() As Integer
        Dim targetItem As Integer

        sourceIndexs = Nothing
        count = 0
        targetItem = 0
        ' 移行元のコレクション要素を探す
        If intStartIndex < destList.Count Then
            ' 移動先アドレスのサイズ分開始
            For i = intStartIndex To destList.Count - 1
                ' Only Appended or Modified destination entries from intStartIndex onward are
                ' collected as slots; Registered ones are left untouched. A start index at or past
                ' the end skips everything and returns 0.
                Select Case destList(i).EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Add/Modifyの情報を変換して再設定
                        ReDim Preserve sourceIndexs(count)
                        sourceIndexs(count) = i
                        count += 1
                End Select
            Next i

            ' 移行する設定があればデータ移行
            If count > 0 Then
                ' 移行実行
                For Each item As DataObjectV34.Device.Address.CAbbr In sourceList
                    ' データモデルは同じ
                    Select Case item.EditFlag
                        ' Any of the three source flags qualifies, but only if the send mode is
                        ' not None; qualifying items fill slots strictly in order. Example: slots
                        ' are {1, 4} and the source holds a Registered item with None mode, then
                        ' Modified, Appended and Registered items. The first is skipped, the
                        ' second writes destination 1, the third writes destination 4, and the
                        ' fourth hits the exit test, so 2 is returned.
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            If IsEnableSendMode(item) Then
                                ' The exit test sits inside the send-mode check, so None-mode
                                ' items are passed over without ending the loop. It also stops
                                ' sourceIndexs from being read past its last slot.
                                If targetItem >= count Then Exit For
                                ' The destination entry is not Nothing, so ConvertItem writes into
                                ' it in place.
                                ConvertItem(item, destList(sourceIndexs(targetItem)))
                                targetItem += 1
                            End If
                    End Select
                Next item
            End If
        End If

        ' Returns how many destination entries were overwritten. This can be fewer than the slots
        ' found when the source runs out of qualifying items.
        Return targetItem
    End Function

    ''' <summary>
    ''' ■無効な送信を変換から外す
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
        ' The send mode comes from the entry itself through WhatIsMySendMode. Only None yields
        ' False; any other value keeps the entry.
        Dim sendmode As v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
        Select Case sendmode
            Case v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None, v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None, v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.None
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' 項目の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr
        ' dest is ByRef, so when it is Nothing the new object is handed back through the caller's
        ' variable as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' item is the same reference as source. The inner With dest puts leading-dot members
            ' back on the destination, so each assignment below reads from item and writes to
            ' dest.
            Dim item As DataObjectV34.Device.Address.CAbbr = source
            With item
                With dest
                    ' A new ReferLicence replaces any existing one. Whatever the source held, the
                    ' mode is set to "Level" and the group to "0"; only the possible level is
                    ' carried over.
                    .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence()
                    .ReferLicence.UseReferLicence = "Level"
                    .ReferLicence.ReferPossibleLevel = item.ReferLicence.ReferPossibleLevel
                    .ReferLicence.ReferGroupNo = "0"

                    ' From here on, nested objects are written into, not created, so dest must
                    ' already hold SendConfiguration, FaxConfiguration and their children.
                    With .SendConfiguration
                        ' Inside this block, leading dots resolve against dest's
                        ' SendConfiguration, while every value is read through item's matching
                        ' path.
                        .SendGroup = item.SendConfiguration.SendGroup
                        With .NotificationMode
                            .IsNotification = item.SendConfiguration.NotificationMode.IsNotification

                            With .EmailMode
                                .ToInfo = item.SendConfiguration.NotificationMode.EmailMode.ToInfo
                            End With
                        End With

                        With .EmailInfo
                            .SubjectNo = item.SendConfiguration.EmailInfo.SubjectNo
                            .ContentsNo = item.SendConfiguration.EmailInfo.ContentsNo
                        End With


                        .TargetAddressType = item.SendConfiguration.TargetAddressType

                        With .AddressInfo
                            ' Every mode block below is copied whatever SendMode says, so settings
                            ' for unused modes carry over unchanged.
                            .SendMode = item.SendConfiguration.AddressInfo.SendMode

                            With .EmailMode
                                .ToInfo = item.SendConfiguration.AddressInfo.EmailMode.ToInfo
                            End With

                            With .FtpServerMode
                                .User = item.SendConfiguration.AddressInfo.FtpServerMode.User
                                .Password = item.SendConfiguration.AddressInfo.FtpServerMode.Password
                                .Folder = item.SendConfiguration.AddressInfo.FtpServerMode.Folder
                                .Address = item.SendConfiguration.AddressInfo.FtpServerMode.Address

                                .PortNo = item.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                                .IsProxy = item.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                                .IsAnonymous = item.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                                .IsPassive = item.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                            End With

                            With .SmbMode
                                .Host = item.SendConfiguration.AddressInfo.SmbMode.Host
                                .User = item.SendConfiguration.AddressInfo.SmbMode.User
                                .Password = item.SendConfiguration.AddressInfo.SmbMode.Password
                                .Folder = item.SendConfiguration.AddressInfo.SmbMode.Folder
                            End With

                            With .BoxMode
                                .Name = item.SendConfiguration.AddressInfo.BoxMode.Name
                                .BoxID = item.SendConfiguration.AddressInfo.BoxMode.BoxID
                            End With

                            With .FaxMode
                                .PhoneNumber = item.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                            End With

                            With .IfaxMode
                                .ToInfo = item.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                            End With

                            With .SipFaxMode
                                .PhoneNumber = item.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                            End With

                            With .IPAddressFaxMode
                                .Host = item.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                                .PortNo = item.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                            End With

                            With .WebDavMode
                                .Address = item.SendConfiguration.AddressInfo.WebDavMode.Address
                                .Folder = item.SendConfiguration.AddressInfo.WebDavMode.Folder
                                .IsProxy = item.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                                .IsSsl = item.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                                .Password = item.SendConfiguration.AddressInfo.WebDavMode.Password
                                .PortNo = item.SendConfiguration.AddressInfo.WebDavMode.PortNo
                                .User = item.SendConfiguration.AddressInfo.WebDavMode.User
                            End With

                            .AbbrNo = item.SendConfiguration.AddressInfo.AbbrNo
                            .GroupAbbrNo = item.SendConfiguration.AddressInfo.GroupAbbrNo
                            ' S/MIME address number, type, size and data are assigned one by one
                            ' from the source.
                            .SmimeSetting.AddressNo = item.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .SmimeSetting.AddressType = item.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            ' 只今データサイズとデータを一応作ってPLUGIN側でnewしているが、
                            ' 取得する前に初期化する必要があるかもしれない
                            .SmimeSetting.CertSize = item.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .SmimeSetting.CertData = item.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                    End With


                    With .FaxConfiguration
                        ' Fax settings in this block are copied straight across with no value
                        ' mapping, unlike the Internet-fax capability block further down.
                        .NetworkFaxMode.Model = item.FaxConfiguration.NetworkFaxMode.Model
                        With .FaxCommonMode
                            .FaxCapability = item.FaxConfiguration.FaxCommonMode.FaxCapability

                            With .CommLine
                                .IsAutoInfo = item.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                                .Line = item.FaxConfiguration.FaxCommonMode.CommLine.Line
                            End With

                            .IsOverseas = item.FaxConfiguration.FaxCommonMode.IsOverseas
                            .IsEcmOFF = item.FaxConfiguration.FaxCommonMode.IsEcmOFF
                            .IsV34ModemOFF = item.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                            With .InOutSide
                                .Enable = item.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                                .Side = item.FaxConfiguration.FaxCommonMode.InOutSide.Side
                            End With

                            .NumberOfOriginal = item.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                            .IsCheck = item.FaxConfiguration.FaxCommonMode.IsCheck
                        End With

                        With .FaxSendMode
                            .IsQuickSend = item.FaxConfiguration.FaxSendMode.IsQuickSend
                            .IsPasswordSend = item.FaxConfiguration.FaxSendMode.IsPasswordSend
                            .IsPollingSend = item.FaxConfiguration.FaxSendMode.IsPollingSend
                            .IsFCode = item.FaxConfiguration.FaxSendMode.IsFCode
                            .IdSend = item.FaxConfiguration.FaxSendMode.IdSend

                            With .Timer
                                .IsEnable = item.FaxConfiguration.FaxSendMode.Timer.IsEnable

                                With .TimeAccessValue
                                    ' Timer hour and minute are copied as given, with no range
                                    ' check.
                                    .Hour = item.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                    .Minute = item.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                                End With
                            End With

                            .TxSUB = item.FaxConfiguration.FaxSendMode.TxSUB
                            .TxPWD = item.FaxConfiguration.FaxSendMode.TxPWD
                        End With

                        With .IfaxMode
                            With .Capability
                                ' ChengeBoolean converts each Internet-fax capability and
                                ' resolution value from the source into the boolean Is properties.
                                ' The paper width and compression flags below are copied directly,
                                ' without conversion.
                                .IsIfaxCapability = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                                With .ResolutionCapability
                                    .IsResol200_100 = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                    .IsResol200_200 = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                    .IsResol300_300 = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                    .IsResol400_400 = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                    .IsResol600_600 = CCommon.ChengeBoolean(item.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                                End With

                                With .PaperCapability
                                    .IsFaxOriginalWidth1 = item.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                    .IsFaxOriginalWidth2 = item.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                    .IsFaxOriginalWidth3 = item.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                                End With

                                With .Compression
                                    .IsMh = item.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                    .IsMr = item.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                    .IsMmr = item.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                    .IsJbig = item.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                                End With
                            End With
                        End With
                    End With

                    ' Set last, mapping the v3.4 edit flag into the v5.3 enum through
                    ' CCommon.GetEditFlag.
                    .EditFlag = CCommon.GetEditFlag(item.EditFlag)
                End With
            End With
        End With

        ' Returns dest, which is either the caller's object or the one created at the top.
        Return dest
    End Function

#End Region
End Class
End Namespace
