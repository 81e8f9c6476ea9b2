' Converts V71 address data to V322 form in three classes. CAbbr offers a list built from sendable
' entries, in-place reuse of Modified slots in an existing V322 list, and a reflection-based copy.
' CGroupAbbr copies group entries by hand, and CProgramKey copies them by reflection. Every path
' fills a V322 object, new or existing, from the V71 source and finishes with
' Common.CCommon.GetEditFlag. ConvertItem's field rules follow V71toV31.Address.CAbbr.ConvertItem,
' with an added WebDAV section.
Imports DRADEVIO.bt.psa.v4

Namespace V71toV322.Address
    ''' <summary>
    ''' Converts single-destination entries from the V71 format to V322. CreateCollection,
    ''' MoveCollection and ConvertItem copy field by field and leave out unsendable modes. The
    ''' reflection-based Convert keeps every entry.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' 送信可能な宛先のみを変換してコレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">変換対象のコレクション</param>
        Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

            ' Always a new collection; an empty source gives an empty one, and entries that pass
            ' keep their source order.
            Dim returnList As New DataObjectV322.Device.Address.CAbbrCollection

            For Each item As DataObjectV71.Device.Address.CAbbr In sourceList


                ' Only an entry whose WhatIsMySendMode is NotRegistered is skipped.
                Dim blnFlg As Boolean = IsEnableSendMode(item)
                If blnFlg = True Then
                    ' Nothing makes ConvertItem allocate a fresh V322 entry, which it returns for
                    ' adding.
                    returnList.Add(ConvertItem(item, Nothing))
                End If

            Next

            Return returnList
        End Function
        ''' <summary>
        '''　IsEnableSendModeの判定でTRUEを返したものを　返却用のコレクションに入れる
        ''' </summary>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="intStartIndex">変換先の検索を開始するインデックス</param>
        Public Shared Function MoveCollection(sourceList As DataObjectV71.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Ascending destination indexes of the slots that may be overwritten; stays Nothing
            ' when none qualify.
            Dim intVirtualIndexList() As Integer = Nothing
            ' Number of such slots, which is also the array's length, since it grows by one
            ' element per match.
            Dim intUpdownCount As Integer = 0
            ' Slots filled so far and the position of the next slot to use; this is the returned
            ' count.
            Dim intSourceListUpdownCount As Integer = 0
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Only destination entries flagged Modified qualify, so Deleted entries are not
                ' reused, unlike V71toV31.Address.CAbbr.MoveCollection. Example: start 0 with
                ' flags Modified, Registered, Modified gives slots 0 and 2.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        'Edit
                        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intVirtualIndexList(intUpdownCount)
                            intVirtualIndexList(intUpdownCount) = i
                            intUpdownCount += 1
                    End Select
                Next

                ' With no qualifying slot the source is never scanned and 0 is returned.
                If intUpdownCount > 0 Then
                    For Each item As DataObjectV71.Device.Address.CAbbr In sourceList
                        ' Source entries flagged Modified or Registered that pass IsEnableSendMode
                        ' consume slots in collection order; Deleted and Appended source entries
                        ' are never moved here.
                        Select Case item.EditFlag
                            'Edit
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                Dim blnFlg As Boolean = IsEnableSendMode(item)
                                If blnFlg = True Then
                                    ' Checked only after an eligible entry is found, so the loop
                                    ' ends on the first eligible entry past the slot count.
                                    ' Continuing the example, eligible sources P, Q, R: P and Q
                                    ' fill slots 0 and 2, R ends the loop, and 2 is returned.
                                    If intSourceListUpdownCount >= intUpdownCount Then Exit For
                                    ' The slot's entry is overwritten field by field, AbbrNo
                                    ' included, because no number is saved and restored here,
                                    ' unlike V71toV31.Address.CAbbr.MoveCollection; its EditFlag
                                    ' ends as the source's mapped flag.
                                    ConvertItem(item, destList.Item(intVirtualIndexList(intSourceListUpdownCount)))
                                    intSourceListUpdownCount += 1
                                End If
                        End Select
                    Next

                End If
            End If
            ' Never exceeds the slot count; destination entries past the filled slots keep their
            ' old contents.
            Return intSourceListUpdownCount
        End Function

        ''' <summary>
        ''' Type毎のデータチェック
        ''' </summary>
        ''' <param name="source">判定対象のItem</param>
        Private Shared Function IsEnableSendMode(source As DataObjectV71.Device.Address.CAbbr) As Boolean

            ' Any send mode other than NotRegistered leaves the Select without returning and
            ' reaches Return True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True

        End Function
        ''' <summary>
        ''' Item毎の処理
        ''' </summary>
        ''' <param name="source">変換対象のItem</param>
        Public Shared Function ConvertItem(source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            ' ByRef lets a Nothing argument be replaced by a new entry that the caller's variable
            ' also receives; a non-Nothing entry, as passed from MoveCollection, is written into
            ' directly.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.Address.CAbbr
            End If
            ' Sections other than ReferLicence are filled inside the sub-objects dest already
            ' holds, so on a reused entry any field not listed below keeps whatever it held
            ' before.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced, with the usage mode fixed to "Level" and the group
                ' fixed to "0"; only the possible level comes from the source.
                .ReferLicence = New DataObjectV322.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    ''通知
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ''メール件名本文
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ''送信元情報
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
                        ' WebDAV settings have no counterpart in
                        ' V71toV31.Address.CAbbr.ConvertItem and are copied field by field here.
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

                With .FaxConfiguration
                    'Fax機能情報
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model

                    End With

                    ''Fax共通設定
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' For a source line of "Line3" or "Line4", the CommLine member becomes
                            ' "None" while Line still holds the source text; "Line1" leaves
                            ' CommLine as it was. Equals on a Nothing Line throws
                            ' NullReferenceException.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                     source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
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

                    ''Faxパラメータ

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

                    ''iFAXパラメータ

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V71 holds these resolution flags as strings, so ChengeBoolean
                                ' turns each one into the V322 Boolean.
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
                ' Assigned last, so a reused Modified slot ends with the source entry's mapped
                ' flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Empty text and, by VB string equality, Nothing give False. Otherwise CType applies VB's
        ''' string-to-Boolean rules: "True" or "1" gives True, "False" or "0" gives False, and text
        ''' such as "yes" throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based Convert with no send-mode filter, so
        ''' count and order match the source.
        ''' </summary>
        Public Shared Function Convert(sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            Dim returnList As New DataObjectV322.Device.Address.CAbbrCollection

            For Each item As DataObjectV71.Device.Address.CAbbr In sourceList
                returnList.Add(Convert(item))
            Next
            Return returnList
        End Function

        ''' <summary>
        ''' SetDefault runs first, then CTransferByReflection.Transfer writes into dest, then
        ''' EditFlag is mapped last, so its value is the one that stays; members Transfer does not
        ''' write keep their SetDefault values.
        ''' </summary>
        Public Shared Function Convert(source As DataObjectV71.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            Dim dest As New DataObjectV322.Device.Address.CAbbr
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

    ''' <summary>
    ''' Converts group entries to V322; each entry starts from SetDefault values and has its group
    ''' fields copied by hand.
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>
        ''' Every entry is converted in source order; none is filtered out.
        ''' </summary>
        Public Shared Function Convert(sourceList As DataObjectV71.Device.Address.CGroupAbbrCollection) As DataObjectV322.Device.Address.CGroupAbbrCollection
            Dim returnList As New DataObjectV322.Device.Address.CGroupAbbrCollection

            For Each item As DataObjectV71.Device.Address.CGroupAbbr In sourceList
                returnList.Add(Convert(item))
            Next
            Return returnList
        End Function

        Public Shared Function Convert(source As DataObjectV71.Device.Address.CGroupAbbr) As DataObjectV322.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV322.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new number list is filled entry by entry, so the V322 entry does not share the V71
            ' list; an empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV322.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three refer-licence fields come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

    ''' <summary>
    ''' Converts program key entries to V322 by reflection, either one at a time or as a whole list
    ''' kept in source order.
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(sourceList As DataObjectV71.Device.Address.CProgramKeyCollection) As DataObjectV322.Device.Address.CProgramKeyCollection
            Dim returnList As New DataObjectV322.Device.Address.CProgramKeyCollection

            For Each item As DataObjectV71.Device.Address.CProgramKey In sourceList
                returnList.Add(Convert(item))
            Next
            Return returnList
        End Function

        Public Shared Function Convert(source As DataObjectV71.Device.Address.CProgramKey) As DataObjectV322.Device.Address.CProgramKey
            Dim dest As New DataObjectV322.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Transfer fills dest after SetDefault; EditFlag is then set separately, so the mapped
            ' flag is the final value.
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class


End Namespace
