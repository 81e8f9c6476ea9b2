' Converts V53 CAbbr address entries into their V72 form, either as a new collection or by writing
' into existing V72 entries. CreateCollection and MoveCollection both screen each entry with
' IsEnableSendMode and pass it to ConvertItem, which copies fields block by block. MoveCollection
' also pairs eligible sources, in order, with destination items already flagged Appended or
' Modified. The Convert overloads take a different path: they start from SetDefault(True), apply
' CTransferByReflection.Transfer, and do not filter by send mode. Every path maps the edit flag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V53toV72.Common

Namespace V53toV72.Address
    ''' <summary>
    ''' 短縮情報
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V72 collection that holds converted copies of only those entries whose
        ''' send mode passes IsEnableSendMode, in source order. The result can therefore be shorter
        ''' than the source, and it is empty when every source mode is excluded.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new V72 entry instead of updating
                    ' an existing one.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return (destList)
        End Function
        ''' <returns>データ更新件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing V72 entries in place and adds none. arrEvent collects the
            ' positions, from intStartIndex onward, of destination items flagged Appended or
            ' Modified, and eligible sources are converted into those positions in order; the
            ' return value is how many were overwritten. Example: with 5 destination items,
            ' intStartIndex 2 and items 2 and 4 flagged, arrEvent becomes {2, 4}. A Registered fax
            ' source fills item 2, a SipFax source is skipped, the next Appended source fills item
            ' 4, and 2 is returned.
            Dim arrEvent() As Integer = Nothing
            Dim intCount As Integer = 0
            ' index is not assigned before the loop, so it starts at the Integer default of 0. It
            ' serves both as the next slot in arrEvent and as the count returned.
            Dim i, index As Integer

            ' The copy runs only when intStartIndex is at most the last index of destList. Otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex < destList.Count Then
                With destList
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one per match, so it holds exactly intCount
                                ' positions in ascending order. Destination items with any other
                                ' flag are never touched.
                                ReDim Preserve arrEvent(intCount)
                                arrEvent(intCount) = i
                                intCount += 1
                        End Select
                    Next

                    ' With no flagged destination items, arrEvent stays Nothing and no source is
                    ' examined, so 0 is returned.
                    If intCount > 0 Then
                        ' Every source with a Read, Create or Update flag and an allowed send mode
                        ' takes the next slot. Once every slot in arrEvent is filled, the remaining
                        ' sources are not moved.
                        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(source) Then
                                        ' The full-slot test sits inside the eligibility check. An
                                        ' ineligible source met after the last slot is simply
                                        ' skipped, and the loop ends at the next eligible one.
                                        If index >= intCount Then Exit For
                                        ' Because an existing item is passed, ConvertItem writes
                                        ' into it rather than creating one. The target position
                                        ' comes from arrEvent, not from the source's own position
                                        ' in its list.
                                        ConvertItem(source, .Item(arrEvent(index)))
                                        index += 1
                                    End If
                            End Select
                        Next
                    End If
                End With
            End If

            Return (index)
        End Function
        ''' <summary>
        ''' Returns False for SipFax, IP-address fax and not-registered entries and True for every
        ''' other send mode. These three kinds are the ones CreateCollection and MoveCollection
        ''' leave out.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.SipFax, DataObjectV53.Device.Common.CEnumDefine.SendModeType.IPAddressFax, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function
        ''' <summary>
        ''' Copies a V53 entry into dest field by field, creating dest when it is Nothing, and
        ''' returns that same object, so callers may use either the ByRef argument or the return
        ''' value. Only ReferLicence is replaced with a new object; every other nested block is
        ''' written into whatever object dest already holds there. No eligibility check happens
        ''' here, because callers filter first.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt rather than copied. The use mode is fixed to "Level" and
                ' the group number to "0", and only the permitted level comes from the source.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        '-- 【FC7-012】avant-3aView2 S/MIME 対応
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' The S/MIME setting is copied member by member, whereas SmimeData is
                        ' assigned as a whole.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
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
                        '原稿排出面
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
                                '-- 【FC7-012】avant-3aView2 compare_scan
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
                ' The edit flag is mapped through CCommon.GetEditFlag because the V53 and V72
                ' EEditFlag enumerations are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Maps empty text, and by VB string comparison also Nothing, to False. Any other text goes
        ''' through CBool: "True", "False" or a numeric string converts, with any nonzero number
        ''' giving True, and text CBool cannot parse raises an InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry one for one and in order, with no send-mode filtering, unlike
        ''' CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function
        ''' <summary>
        ''' Unlike ConvertItem, this path names no fields. It sets the destination's defaults with
        ''' SetDefault(True), hands source and destination to CTransferByReflection.Transfer, and
        ''' then sets the edit flag.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            Dim dest As New DataObjectV72.Device.Address.CAbbr
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is written after the transfer, so the mapped value is the one that
            ' remains whatever the transfer wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function

    End Class
End Namespace
