' Converts V50 address book entries into V612 entries by two routes. CreateCollection and
' MoveCollection drop entries that IsEnableSendMode rejects and copy fields one by one through
' ConvertItem, which can also fill an existing destination object in place. MoveCollection pairs
' qualifying source entries with destination entries already flagged Appended or Modified. Convert
' starts instead from a defaulted V612 object, fills it by reflection and applies no send-mode
' filter. Every route ends by mapping the V50 edit flag through CCommon.GetEditFlag, so the
' destination flag is set by that mapping and not copied directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr
Imports SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
Imports DestAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
Imports SourceAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
Imports SourceEnumType = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DestEnumType = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V50toV612.Address
    ''' <summary>
    '''   アドレス帳設定() CAbbr クラス（V612)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "Contact Member"

        ''' <summary>
        '''   アドレス帳設定をCAbbrCollection型に設定する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SourceAbbrCollection) As DestAbbrCollection
            ' The output holds only entries that pass the send-mode check, so it can be shorter
            ' than sourceList; an empty source gives an empty list.
            Dim destList As New DestAbbrCollection

            For Each source As SourceAbbr In sourceList
                If Not IsEnableSendMode(source) Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem build a new V612 entry rather than overwrite
                ' an existing one.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList

        End Function

        ''' <summary>
        '''   DeviceまたはDBから取得したアドレス帳情報にDBの登録、更新済み情報を反映する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SourceAbbrCollection,
                                              ByRef destList As DestAbbrCollection, _
                                              ByVal intStartIndex As Integer) _
                                           As Integer

            Dim index As Integer
            ' Holds the destList positions of entries flagged Appended or Modified, in ascending
            ' order; it stays Nothing when none are found, which the checkCount test below guards
            ' against.
            Dim mydestIndex() As Integer = Nothing
            ' checkCount counts recorded positions; destIndexCount counts positions already
            ' overwritten and becomes the return value.
            Dim checkCount As Integer = 0
            Dim destIndexCount As Integer = 0

            With destList
                ' A start index past the last entry leaves destList untouched and returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with five entries, intStartIndex 2, Appended at 2, no matching flag
                    ' at 3 and Modified at 4, the scan records positions 2 and 4 and checkCount
                    ' ends at 2.
                    For index = intStartIndex To .Count - 1
                        Select Case .Item(index).EditFlag
                            Case DestEnumType.EEditFlag.Appended, DestEnumType.EEditFlag.Modified
                                ' Grows the array by one slot per match, so after the loop it has
                                ' exactly checkCount elements.
                                ReDim Preserve mydestIndex(checkCount)
                                mydestIndex.SetValue(index, checkCount)
                                checkCount += 1
                        End Select
                    Next

                    If (checkCount > 0) Then
                        ' Pairing is by order, not by key: the nth source entry that is
                        ' Registered, Appended or Modified and has an enabled send mode overwrites
                        ' the nth recorded position. Continuing the example, with sources A
                        ' (Registered), B (Appended but SIPFax) and C (Modified), A goes to
                        ' position 2, B is skipped, C goes to position 4, and 2 is returned.
                        For Each souceData As SourceAbbr In sourceList
                            ' Stops once every recorded position has been filled, so any further
                            ' qualifying sources are ignored.
                            If destIndexCount >= checkCount Then Exit For
                            Select Case souceData.EditFlag
                                Case SourceEnumType.EEditFlag.Registered, SourceEnumType.EEditFlag.Appended, SourceEnumType.EEditFlag.Modified
                                    If IsEnableSendMode(souceData) Then
                                        ' The existing item is not Nothing, so ConvertItem
                                        ' rewrites its fields in place, EditFlag included, instead
                                        ' of creating a new entry.
                                        ConvertItem(souceData, .Item(mydestIndex(destIndexCount)))
                                        destIndexCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Can be less than checkCount when too few sources qualify; the unfilled recorded
            ' positions keep their previous values.
            Return destIndexCount

        End Function

        ''' <summary>
        ''' Returns False for the send modes listed below, which removes those entries from
        ''' CreateCollection and MoveCollection; every other mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As SourceAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case SourceEnumType.SendModeType.NotRegistered, _
                     SourceEnumType.SendModeType.SIPFax, _
                     SourceEnumType.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

        ''' <summary>
        '''   アドレス帳設定を CAbbr 型の dest オブジェクトに代入する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスティネーション</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SourceAbbr, ByRef dest As DestAbbr) As DestAbbr

            ' When the caller passes Nothing, a fresh entry is created and, because dest is ByRef,
            ' it is also handed back through the argument.
            If (dest Is Nothing) Then
                dest = New DestAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

#Region "Parameter.ReferLicence"
                ' ReferLicence is replaced with a new object instead of being filled. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is always set to
                ' "Level" and ReferGroupNo to "0".
                .ReferLicence = New Global.DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
#End Region

#Region "in Parameter.SendConfiguration"

                ' The nested blocks below assign into sub-objects that dest already holds, unlike
                ' ReferLicence above. On a dest where any of them is Nothing, the With block
                ' throws NullReferenceException.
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
                        ' Every transport block that follows is copied whatever SendMode says, so
                        ' settings for unused transports carry over as well.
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
                        ' These AbbrNo and GroupAbbrNo values belong to AddressInfo and are
                        ' separate from the entry-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME certificate fields are copied member by member into the
                        ' existing SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

#End Region

#Region "Parameter.FaxConfiguration"
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF 'v3.4ﾓｰﾄﾞOFF対応 2011/7/21
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '原稿枚数|鏡CHK設定を追加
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
                                ' V50 stores resolution capabilities as strings and V612 stores
                                ' Booleans, so each one passes through ChengeBoolean, where an
                                ' empty value becomes False.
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

#End Region

                ' The edit flag is translated through the shared CCommon mapping rather than
                ' copied, and the other converters here use the same call.
                .EditFlag = V50toV612.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' This is the same object that dest refers to, so callers may use either the return
            ' value or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        '''   文字列で取得したデータをBooleanに切り替え V2.3
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to "", so a missing value also yields
            ' False and raises no error.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" text in any letter case, and numeric text where
            ' nonzero means True. Any other text raises InvalidCastException, and nothing here
            ' catches it.
            Return CBool(strParam)

        End Function

#End Region

#Region "Member"

        ''' <summary>
        '''   アドレス帳設定をCAbbrCollection型に設定する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SourceAbbrCollection) As DestAbbrCollection
            ' Unlike CreateCollection, this keeps every source entry, including those
            ' IsEnableSendMode would reject, and preserves source order.
            Dim destList As New DestAbbrCollection
            For Each source As SourceAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        '''   アドレス帳設定を CAbbr 型の dest オブジェクトに代入する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SourceAbbr) As DestAbbr
            Dim dest As New DestAbbr
            ' Defaults are applied first, so any member the reflection transfer does not set keeps
            ' its V612 default.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            ' Fills dest from source by reflection rather than through the explicit field list in
            ' ConvertItem.
            CTransferByReflection.Transfer(source, objDest)
            ' Runs after the transfer, so the mapped flag replaces whatever value the transfer
            ' left in EditFlag.
            dest.EditFlag = V50toV612.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class

End Namespace
