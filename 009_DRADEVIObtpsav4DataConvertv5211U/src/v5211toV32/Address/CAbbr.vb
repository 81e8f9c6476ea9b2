' Converts v5211 address entries into v3.2 address entries, either into new collections or into
' existing slots of a v3.2 collection. CreateCollection and MoveCollection both drop entries that
' IsEnableSendMode rejects and hand each kept entry to ConvertItem, which copies fields one by
' one. CreateCollection builds new objects, while MoveCollection overwrites existing Modified or
' Registered slots starting at a given index. Convert takes another path: it starts each target
' from SetDefault(True), copies members through CTransferByReflection.Transfer, and then sets only
' EditFlag by hand. All methods are Shared and keep no state between calls.
Imports PluginInterface

Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace v5211toV32.Address
    ''' <summary>
    '''    複数の短縮クラスを変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        '''    複数の短縮クラスを変換する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV5211.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Starts empty, so an empty source list, or one whose every entry is rejected, yields
            ' an empty collection rather than Nothing.
            Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection()

            For Each item As v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Entries with send mode None or NotRegistered are dropped, so the result can hold
                ' fewer items than the source and positions do not line up one to one.
                If Not CAbbr.IsEnableSendMode(item) Then
                    Continue For
                End If

                ' Passing Nothing as the target makes ConvertItem create a new v3.2 entry, so no
                ' existing object is touched.
                destList.Add(ConvertItem(item, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        '''     短縮クラスの変換を行う
        ''' </summary>
        ''' <param name="sourceList">元データ</param>
        ''' <param name="destList">先データ</param>
        ''' <returns>変換した件数</returns>
        ''' <remarks>1:１転記となる項目はこの関数で行う</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV5211.Device.Address.CAbbrCollection,
                                              ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intLoop counts the collected target slots, and i walks destList from intStartIndex.
            Dim i As Integer, intLoop As Integer
            ' Holds the destList indices that may be overwritten, in ascending order. It stays
            ' Nothing when no slot qualifies, which is why intLoop and not the array is tested
            ' later.
            Dim intEditIndex() As Integer = Nothing

            ' 編集していない要素があれば、そこにどんどんはめ込みます。
            ' 1. destList の全要素をチェックし、DELまたは削除の要素をintEditIndex配列にためておく
            intLoop = 0
            ' intCnt counts source entries written so far. It is also the position in intEditIndex
            ' of the next free slot, and it is the return value.
            Dim intCnt As Integer = 0
            With destList
                ' Slots are only gathered when intStartIndex is at or below the last index of
                ' destList. Otherwise nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Modified or Registered are reused: those two cases
                        ' have empty bodies, so control leaves the Select and the index is
                        ' recorded, while every other flag skips the slot.
                        Select Case .Item(i).EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per qualifying slot. Example: with Count
                        ' 5 and intStartIndex 2, flags Registered, some other flag and Modified at
                        ' indices 2, 3 and 4 give intEditIndex {2, 4} and intLoop 2.
                        ReDim Preserve intEditIndex(intLoop)
                        intEditIndex(intLoop) = i
                        intLoop += 1
                    Next

                    ' 2. 上記で作成された配列の要素に(配列のlega分だけ)順にセットしていく
                    '    IsValid=TRUEのアイテムだけを設定する
                    If intLoop > 0 Then
                        ' Source entries are taken in collection order and matched to slots in
                        ' ascending index order; a source entry's position has no other relation
                        ' to the slot it fills.
                        For Each item As v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                            'アドレス編集コントロール非表示　短縮No.50
                            Select Case item.EditFlag
                                ' Only Appended, Modified and Registered source entries are
                                ' candidates; any other flag falls out of the Select without using
                                ' a slot.
                                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' 未設定の場合は処理をスキップする
                                    If Not CAbbr.IsEnableSendMode(item) Then
                                        Continue For
                                    End If

                                    ' Stops once every collected slot is filled, so surplus source
                                    ' entries are not written anywhere. Continuing the example,
                                    ' three eligible source entries fill slots 2 and 4, the third
                                    ' is left out, and the method returns 2.
                                    If intCnt >= intLoop Then
                                        Exit For
                                    End If

                                    'アドレス編集コントロール非表示　短縮No.50
                                    ConvertItem(item, destList.Item(intEditIndex(intCnt)))

                                    ' Counted only after ConvertItem has rewritten the existing
                                    ' slot object. That object is not Nothing, so no new entry is
                                    ' created. Skipped source entries never consume a slot.
                                    intCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of slots written, from 0 up to the number collected. It is also 0
            ' when intStartIndex is past the end or when no slot or source entry qualifies.
            Return intCnt
        End Function


        ''' <summary>
        ''' Returns False for send modes None and NotRegistered and True for every other send mode.
        ''' CreateCollection and MoveCollection both use it to decide which entries to skip.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV5211.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.None _
                    , v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' 未設定の場合は処理をスキップする
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        '''     短縮クラスをコピーする
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            ' A Nothing target is replaced by a new entry, and because dest is ByRef the caller's
            ' variable then refers to it too. An existing target keeps any member not assigned
            ' below.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.Address.CAbbr
            End If


            With dest
                'アドレス帳登録　不具合　短縮No.47
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'アドレス帳登録　不具合　短縮No.52
                .ReferLicence = New v3.DataObjectV32.Device.Address.Parameter.CReferLicence()

                ' The licence setting is not copied from the source: a new licence object is
                ' created and reset to defaults, replacing whatever the target held.
                With .ReferLicence
                    .SetDefault()
                End With

                ' The nested setting objects under SendConfiguration and FaxConfiguration are
                ' written into but never created here, so they must already exist on dest.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            'アドレス帳編集　通知先バグ　短縮No.39
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With


                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' SendMode and the settings of every mode are copied regardless of which
                        ' mode is selected, so inactive modes carry their source values across as
                        ' well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            'アドレス帳編集　通知先バグ　短縮No.39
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

                        '20130410　Fax / iFax転送不具合 No.48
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

                        '20130716 Ver.9からの不具合 Addition No.133
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '20130709 Ver.9からの不具合 No.130
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                With .FaxConfiguration
                    'アドレス帳編集no.18
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' Line is first copied verbatim; the check below then tests the source
                            ' value, not the copied one.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Source Line must not be Nothing, since Equals is called on it.
                            ' When neither branch matches, dest CommLine keeps its current value.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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

                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = (source.FaxConfiguration.FaxSendMode.IsFCode)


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

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source resolution flags are strings while the target's are
                                ' Boolean. ChengeBoolean turns an empty string into False and
                                ' parses any other text.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' The v5211 edit flag is mapped to the v3.2 flag type through CCommon.GetEditFlag
                ' rather than assigned directly, because the two EEditFlag enums are separate
                ' types.
                .EditFlag = v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest now refers to, either the caller's or the newly
            ' created one.
            Return dest
        End Function

        ''' <summary>
        ''' An empty string, and also Nothing because VB's = treats Nothing as "", returns Nothing,
        ''' which as a Boolean is False. Other text goes through CBool: "True" gives True and "0"
        ''' gives False, while text that is neither a Boolean nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return Nothing
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        '''    複数の短縮クラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV5211.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, no send-mode filter is applied: every source entry produces
            ' one target entry, in the same order.
            Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection

            For Each item As v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        '''    短縮クラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV5211.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            Dim destObject As Object
            Dim dest As New v3.DataObjectV32.Device.Address.CAbbr

            ' Defaults are set first, so any target member the reflection transfer leaves alone
            ' still holds a defined default.
            dest.SetDefault(True)

            destObject = dest
            ' Runs before the EditFlag assignment below, so whatever the transfer leaves in
            ' EditFlag is overwritten by the mapped value.
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlagは手動転記
            dest.EditFlag = v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function



    End Class
End Namespace
