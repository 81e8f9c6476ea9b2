' Converts V41 CAbbr address entries and collections into V612 CAbbr objects by two independent
' routes. CreateCollection and MoveCollection both pass each entry through IsEnableSendMode and
' then ConvertItem, which copies the fields by hand. CreateCollection builds a new collection,
' while MoveCollection overwrites existing Appended or Modified V612 entries in place. The Convert
' overloads instead start from SetDefault(True), hand the copying to
' CTransferByReflection.Transfer, and apply no send-mode filter. Every route ends by mapping
' EditFlag through Common.CCommon.GetEditFlag, and since all members are Shared, no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV612.Address
    Public Class CAbbr
        ''' <summary>
        ''' Returns a new collection with one converted item for each source entry whose send mode
        ''' is not NotRegistered, in source order. Filtered entries are dropped, so positions in the
        ''' result need not match positions in sourceList, and an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim returnValue As New DataObjectV612.Device.Address.CAbbrCollection

            For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
                '領域制限 SendModeType.FileUpload以降は代入可能か確認する
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V612 item rather than
                    ' overwrite an existing one.
                    returnValue.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' Overwrites existing V612 entries at or after intStartIndex with converted V41 entries
        ''' and returns how many were overwritten; no entries are added or removed. Example: dest
        ''' has five items, and from index 2 on their flags are Appended, then something else, then
        ''' Modified, so slots 2 and 4 are collected. If three source entries qualify, the first
        ''' goes into item 2, the second into item 4, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection _
                                        , ByRef destList As DataObjectV612.Device.Address.CAbbrCollection _
                                        , ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intIndexList() As Integer = Nothing
            Dim intArrayIndex As Integer

            intCount = 0
            intArrayIndex = 0

            ' When intStartIndex is past the last index, nothing is written and 0 is returned.
            With destList
                'Add、Mod、Delの件数を取得する
                If intStartIndex <= .Count - 1 Then
                    ' First pass: records, in ascending order, the dest indices whose EditFlag is
                    ' Appended or Modified; these are the only slots the second pass may write.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended _
                               , DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one element per match, so it stays exactly
                                ' intCount long and is still Nothing while no match has been
                                ' found.
                                ReDim Preserve intIndexList(intCount)
                                intIndexList(intCount) = i
                                intCount += 1

                        End Select
                    Next

                    ' With no writable slot, the source list is never enumerated and 0 is
                    ' returned.
                    If intCount > 0 Then
                        For Each item As DataObjectV41.Device.Address.CAbbr In sourceList
                            ' Source entries with any other EditFlag are passed over without
                            ' taking a slot, so the next qualifying entry still goes into the next
                            ' collected dest index.
                            Select Case item.EditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended _
                                   , DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                                    'モードタイプ判定処理を入れた場合の処理順は動かさないこと(インデックスの狂いが発生するため)
                                    '領域制限 SendModeType.FileUpload以降は代入可能か確認する
                                    If IsEnableSendMode(item) = True AndAlso intArrayIndex < intCount Then
                                        ' Each qualifying source entry takes the next collected
                                        ' slot in order, while slots remain. Dest is not Nothing
                                        ' here, so the existing item's fields are overwritten
                                        ' rather than a new item being created.
                                        ConvertItem(item, .Item(intIndexList(intArrayIndex)))

                                        ' Counts the slots used; it is also the next position to
                                        ' read in intIndexList and the return value.
                                        intArrayIndex += 1
                                    End If

                            End Select
                        Next
                    End If
                End If
            End With

            ' Equals the number of dest items overwritten, never more than intCount, and less when
            ' fewer source entries qualify than slots were found.
            Return intArrayIndex
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is NotRegistered and True for every other
        ''' value; both collection builders use it to leave such entries out.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

            End Select

            Return True
        End Function


        ''' <summary>
        ''' Copies a V41 entry field by field into dest and returns it. When dest is Nothing, a new
        ''' V612 object is created and, because dest is ByRef, also handed back through the
        ''' argument. When dest already exists, only the fields assigned here are overwritten, so
        ''' any field not listed, outside ReferLicence, keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr _
                                    , ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced rather than filled in: UseReferLicence is fixed
                ' to "Level" and ReferGroupNo to "0", and only ReferPossibleLevel is read from the
                ' source.
                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration, FaxConfiguration and their nested parts
                ' are not recreated but written into, so those sub-objects must already exist on
                ' dest or the member access fails.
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
                                ' V41 holds each resolution capability as a string while V612 uses
                                ' Boolean, so each one goes through ChengeBoolean, where an empty
                                ' string becomes False.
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
                ' The flag always comes from the source through GetEditFlag, replacing whatever a
                ' reused dest carried, including the Appended or Modified flag that made
                ' MoveCollection choose it.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With


            Return dest
        End Function

        ''' <summary>
        ''' An empty string, and Nothing, which VB compares equal to "", gives False. Any other text
        ''' goes to CBool, which accepts True or False in any case and numeric text (zero is False)
        ''' and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode filter, so unlike CreateCollection the result has
        ''' exactly one item per source entry, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim returnValue As New DataObjectV612.Device.Address.CAbbrCollection
            For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
                returnValue.Add(CAbbr.Convert(source))
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' SetDefault(True) runs before the copy, so any field the transfer does not set keeps its
        ''' default. EditFlag is assigned after the transfer, so the value from GetEditFlag is the
        ''' one that stands.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
            Dim returnValue As New DataObjectV612.Device.Address.CAbbr
            returnValue.SetDefault(True)
            Dim dest As Object = returnValue
            CTransferByReflection.Transfer(source, dest)
            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return returnValue
        End Function

    End Class
End Namespace
