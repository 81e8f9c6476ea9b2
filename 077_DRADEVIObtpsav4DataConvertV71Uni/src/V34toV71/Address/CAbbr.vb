' Converts V34 short-address (CAbbr) entries into V71 entries, either by building a new V71
' collection or by writing into reusable slots of an existing one. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode and pass each kept entry to
' ConvertItem, which copies the fields one by one. CreateCollection lets ConvertItem create every
' destination object. MoveCollection passes an existing destination entry, so that entry is
' overwritten in place and then gets its own AbbrNo back. ConvertItem can also be called alone,
' with either Nothing or an existing V71 object.
Namespace V34toV71.Address

    Public Class CAbbr

        ''' <summary>
        ''' 短縮アドレスコレクションを作成
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>短縮アドレスコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
            ' Each source entry is examined once, in enumeration order. Entries rejected by
            ' IsEnableSendMode are dropped. Every kept entry gets a new V71 object because
            ' ConvertItem receives Nothing. An empty source gives an empty collection. Unlike
            ' MoveCollection, EditFlag is not checked here.
            Dim destList As New DataObjectV71.Device.Address.CAbbrCollection
            For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(source) Then
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 短縮アドレスリストを階層リストに移動する
        ''' </summary>
        ''' <param name="sourceList">変換元の短縮アドレスリスト</param>
        ''' <param name="destList">変換先の短縮アドレスリスト</param>
        ''' <param name="intStartIndex">移動開始位置</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV71.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Works in two passes. First it records which destList positions from intStartIndex
            ' onward count as free. Then it fills those positions in order with eligible source
            ' entries. The return value is the number of slots filled. Eligible source entries
            ' beyond the number of free slots are skipped without notice.
            Dim intFreeNo As Integer
            Dim aryFreeIndex() As Integer = Nothing
            Dim intAryIndex As Integer = 0
            Dim intCollectionIndex As Integer = 0
            ' This only runs while intStartIndex is at most the last index of destList. Otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex As Integer = intStartIndex To destList.Count - 1
                    ' A slot counts as free when its V71 EditFlag is Registered or Deleted;
                    ' entries with any other flag are left untouched. Example: a destList of 5
                    ' items, start 2, Registered at 2, another flag at 3 and Deleted at 4 gives
                    ' aryFreeIndex = {2, 4} and intAryIndex = 2.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve grows the array by one element per free slot, so
                            ' intAryIndex ends up as both the slot count and the array length. The
                            ' array stays Nothing when no slot is found, which is why the next
                            ' check must come before it is used.
                            ReDim Preserve aryFreeIndex(intAryIndex)
                            aryFreeIndex(intAryIndex) = intIndex
                            intAryIndex += 1
                    End Select
                Next
                If intAryIndex > 0 Then
                    For Each source As DataObjectV34.Device.Address.CAbbr In sourceList
                        ' Only V34 entries flagged Registered, Modified or Appended are
                        ' candidates, and each must also pass IsEnableSendMode.
                        Select Case source.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' intCollectionIndex both picks the next free slot and counts how
                                ' many entries have been placed. Continuing the example, three
                                ' eligible sources fill slots 2 and 4, the third source is
                                ' skipped, and 2 is returned.
                                If IsEnableSendMode(source) AndAlso intCollectionIndex < intAryIndex Then
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved first and written back
                                    ' afterwards. Every other copied field, including EditFlag and
                                    ' AddressInfo.AbbrNo, takes the source's value.
                                    Dim strAbbrNo As String = destList.Item(aryFreeIndex(intCollectionIndex)).AbbrNo
                                    CAbbr.ConvertItem(source, destList.Item(aryFreeIndex(intCollectionIndex)))
                                    destList.Item(aryFreeIndex(intCollectionIndex)).AbbrNo = strAbbrNo
                                    intCollectionIndex += 1
                                End If
                        End Select
                    Next
                End If

            End If
            ' Returns 0 when intStartIndex is past the end, when no slot is free, or when no
            ' source entry qualifies.
            Return (intCollectionIndex)
        End Function

        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean
            ' Rejects entries whose send mode is None or NotRegistered and accepts every other
            ' value, so any other SendModeType value passes.
            Select Case source.WhatIsMySendMode
                Case DataObjectV34.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return (False)
            End Select
            Return (True)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr

            ' When dest is Nothing, a new V71 object is created and also handed back through the
            ' ByRef parameter. Otherwise the given object is updated in place and returned. Either
            ' way, the return value and the argument refer to the same object.
            If dest Is Nothing Then dest = New DataObjectV71.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' ReferLicence is always replaced by a new object, discarding any existing one on
                ' dest. Its mode is fixed to "Level" and its group number to "0"; only the
                ' permitted level comes from the source.
                .ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration, FaxConfiguration and their nested parts
                ' are not created here, so they must already exist on dest for these assignments
                ' to work.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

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

                        ' This AbbrNo belongs to AddressInfo and is separate from the entry's own
                        ' AbbrNo. MoveCollection restores the entry's own AbbrNo, but this one
                        ' always takes the source value.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    End With
                End With     ' .SendConfiguration

                With .FaxConfiguration
                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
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

                    'FaxSendMode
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


                    'Ifax
                    With .IfaxMode.Capability
                        ' The V34 iFax capability values go through Common.CCommon.ChengeBoolean
                        ' to set the V71 Is... flags. The paper width and compression flags below
                        ' are assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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


                End With   ' .FaxConfiguration

                ' The edit flag goes through Common.CCommon.GetEditFlag instead of being assigned
                ' directly between the two enum types. In MoveCollection this replaces the free
                ' slot's Registered or Deleted flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return (dest)
        End Function

    End Class
End Namespace
