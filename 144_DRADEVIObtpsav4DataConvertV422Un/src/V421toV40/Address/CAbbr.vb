' Converts V421 abbreviated-address records into V40 ones, either into a new collection or by
' overwriting edited rows of an existing V40 collection. CreateCollection and MoveCollection both
' filter items with IsEnableSendMode and copy fields with ConvertItem. ConvertItem writes each
' setting by hand, fixes the licence reference to level-only and turns string resolution flags
' into Booleans with ChengeBoolean. The Convert overloads take a separate path: every item is
' converted with no filter, starting from defaults and copying through
' CTransferByReflection.Transfer. Every path ends by mapping the edit flag with
' Common.CCommon.GetEditFlag.
Namespace V421toV40.Address
    Public Class CAbbr

        ''' <summary>
        ''' AbbrNo間引き情報の生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>間引いたコレクション</returns>
        ''' <remarks>Send設定の場合は間引き対象</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Builds a fresh V40 collection holding only the items whose send mode is not
            ' NotRegistered, in source order; an empty source, or one with no such items, yields
            ' an empty collection. Passing Nothing to ConvertItem makes it allocate each new item,
            ' which is then taken from its return value.
            Dim list As New DataObjectV40.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV421.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) = True Then
                    list.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return list
        End Function

        ''' <summary>
        ''' Collectionの移送
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns>移行された行数</returns>
        ''' <remarks>Send設定以外はSKIP</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Works in two passes. The first records the positions of destination rows at or after
            ' intStartIndex whose flag is Modified or Appended. The second overwrites those rows
            ' in order with source items flagged Registered or Deleted whose send mode is
            ' accepted, and the result is the number of rows overwritten. Example: Count 5,
            ' intStartIndex 1, rows 1 and 3 edited gives slots {1, 3}; with three qualifying
            ' source items the first two fill rows 1 and 3, the third stops the loop, and 2 is
            ' returned.
            Dim i As Integer
            ' destIdxList starts as Nothing and grows by one slot per match through ReDim
            ' Preserve, so it stays Nothing when no row qualifies; destIdxCnt guards every read of
            ' it.
            Dim destIdxList() As Integer = Nothing
            Dim destIdxCnt As Integer = 0
            ' sourceIdx counts the rows written and is also the index of the next free slot in
            ' destIdxList.
            Dim sourceIdx As Integer = 0

            With destList
                ' The scan runs only when intStartIndex is at most Count - 1. Starting beyond
                ' the last row leaves destList untouched and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    'Find Edit Part
                    For i = intStartIndex To .Count - 1
                        ' Rows with any other flag are neither changed nor counted as slots.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve destIdxList(0 To destIdxCnt)
                                destIdxList(destIdxCnt) = i
                                destIdxCnt += 1
                        End Select
                    Next

                    ' With no slot found the source list is not read at all and 0 is returned.
                    If destIdxCnt > 0 Then
                        ' Qualifying source rows beyond the slots are not written.
                        For Each sourceItem As DataObjectV421.Device.Address.CAbbr In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The send-mode check comes after the edit-flag check; an item
                                    ' failing either one neither consumes a slot nor adds to the
                                    ' count.
                                    If IsEnableSendMode(sourceItem) = True Then
                                        If sourceIdx >= destIdxCnt Then Exit For
                                        ' The existing destination row is handed to ConvertItem,
                                        ' so that object is filled in place instead of being
                                        ' replaced by a new one.
                                        ConvertItem(sourceItem, .Item(destIdxList(sourceIdx)))
                                        sourceIdx += 1
                                    End If
                            End Select

                        Next

                    End If
                End If
            End With

            ' The result is set through the function name and equals the number of slots filled,
            ' so it is never more than destIdxCnt.
            MoveCollection = sourceIdx

        End Function

        ''' <summary>
        ''' 送信モードが変換先で使用可能かをチェックする
        ''' </summary>
        ''' <param name="source">変換元アドレス情報</param>
        ''' <returns>使用可能な場合True</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV421.Device.Address.CAbbr) As Boolean

            ' Only NotRegistered is rejected; any other send mode value returns True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Itemの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先　Nullの場合は新規作成</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' When dest is Nothing a new V40 item is created, and because dest is ByRef the
            ' caller's variable receives it; otherwise the existing object is updated in place.
            ' The same object is also the return value.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.Address.CAbbr
            End If

            ' Fields are assigned one by one, so any V40 field not named here keeps whatever dest
            ' already held: what the constructor set for a new item, or the earlier values of a
            ' reused row.
            With dest
                '' それぞれの動作モードに応じて差分を作成する
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced by a new object, so nothing of the destination's
                ' previous licence setting survives. Only the level is taken from the source, and
                ' the source group number is dropped in favour of "0".
                .ReferLicence = New DataObjectV40.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"         'タイプ依存をやめてレベルのみの参照とする
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and all its nested parts are written into
                ' the objects dest already holds, so each of them must be non-Nothing on dest;
                ' none is created here.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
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

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied separately
                        ' from the item-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting is copied field by field into the existing
                        ' SmimeSetting object, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                ' FaxConfiguration is handled the same way as SendConfiguration: values go into
                ' the sub-objects dest already has.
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
                                ' The send timer is copied as separate Hour and Minute values,
                                ' with no check on their ranges.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V421 resolution flags are passed through ChengeBoolean
                                ' before being stored in the Boolean V40 fields. An empty or
                                ' Nothing string becomes False, and text CBool cannot read raises
                                ' an exception mid-conversion.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper width and compression flags are assigned directly, with no
                                ' conversion, unlike the resolution flags above.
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

                ' EditFlag is mapped last through GetEditFlag. For a reused row in MoveCollection,
                ' this replaces the Modified or Appended flag that made the row a slot with the
                ' mapped source flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' Returns False for an empty string, and for Nothing too, since VB compares Nothing as
        ''' equal to "". Any other text goes to CBool, which accepts "True" or "False" in any case,
        ''' or a numeric string where non-zero is True; any other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every item, with no send-mode or edit-flag filter, keeping source order;
        ''' CreateCollection, by contrast, drops NotRegistered items.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            Dim list As New DataObjectV40.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV421.Device.Address.CAbbr In sourceList
                list.Add(Convert(sourceItem))
            Next

            Return list
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' Defaults are set before Transfer, so any V40 property that Transfer does not fill
            ' keeps its default value.
            Dim dest As New DataObjectV40.Device.Address.CAbbr
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after Transfer, so the mapped flag replaces whatever Transfer wrote
            ' there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
