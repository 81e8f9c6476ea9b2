' Converts V74 address-book abbreviation entries into their V70 counterparts in three ways.
' CreateCollection builds a new V70 list, and MoveCollection writes into slots of an existing V70
' list; both use the hand-written field mapping in ConvertItem and skip entries whose send mode is
' NotRegistered. The Convert overloads instead copy matching members by reflection onto a
' defaulted V70 object and keep every entry. Every path finishes by mapping the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.[Common]


Namespace V74toV70.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V70 list from the entries that pass IsEnableSendMode, in source order. An
        ''' empty source, or one where every entry is NotRegistered, gives an empty list rather than
        ''' Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            Dim dest As DataObjectV70.Device.Address.CAbbrCollection = New DataObjectV70.Device.Address.CAbbrCollection()
            For Each source As DataObjectV74.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a fresh V70 object, so each added
                    ' item is a new instance.
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Overwrites existing destList items in place and returns how many were written. The only
        ''' slots used are those at or after intStartIndex whose EditFlag is Modified or Appended.
        ''' They are filled in order by source entries that are Appended, Registered or Modified and
        ''' have an enabled send mode. Example: destList has 5 items, intStartIndex is 2, and items
        ''' 2, 3 and 4 are Modified, Registered and Appended. The slots are then 2 and 4. With three
        ''' eligible source entries, the first goes to 2, the second to 4, the third is ignored, and
        ''' 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection, ByRef destList As DataObjectV70.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer = 0
            Dim intReturn As Integer = 0
            Dim intTargetIndex() As Integer = Nothing
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex > .Count - 1 Then
                    Return intReturn
                End If
                ' First pass: this collects the qualifying destination indexes so the second pass
                ' can pair them with source entries by position.
                For intIndex As Integer = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per match, so after the loop its
                            ' length equals intCount.
                            ReDim Preserve intTargetIndex(intCount)
                            intTargetIndex(intCount) = intIndex
                            intCount += 1
                    End Select
                Next
                ' With no Modified or Appended slot after intStartIndex there is nowhere to write,
                ' so the source is not read at all.
                If intCount <= 0 Then
                    Return intReturn
                End If
                For Each source As DataObjectV74.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            If IsEnableSendMode(source) Then
                                ' Once every collected slot has been filled, the remaining source
                                ' entries are left unconverted, and the return value never exceeds
                                ' intCount.
                                If intReturn >= intCount Then Exit For
                                ' The destination item is not Nothing here, so ConvertItem updates
                                ' the existing object instead of creating a new one; the return
                                ' value is not needed.
                                ConvertItem(source, .Item(intTargetIndex(intReturn)))
                                intReturn += 1
                            End If
                        ' Deleted entries fall through without using a slot, so the next eligible
                        ' entry takes the slot it would have had.
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select
                Next
            End With
            Return intReturn
        End Function

        ''' <summary>
        ''' Only a send mode of NotRegistered returns False; any other value returned by
        ''' WhatIsMySendMode counts as sendable.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV74.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V74 entry field by field onto dest, creating dest first when it is Nothing.
        ''' Because dest is ByRef, the caller's variable also receives that new object, and the same
        ''' object is returned. Nested settings such as SendConfiguration and FaxConfiguration are
        ''' written into dest's existing sub-objects rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.Address.CAbbr, ByRef dest As DataObjectV70.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object. Only ReferPossibleLevel comes
                ' from the source; UseReferLicence is fixed to "Level" and ReferGroupNo to "0"
                ' whatever the V74 entry held.
                .ReferLicence = New DataObjectV70.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The address details for every transport (FTP, SMB, box, fax, IP fax, WebDAV,
                ' S/MIME) are copied together, whichever one SendMode selects.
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

                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' In V74 the resolution flags are strings, but in V70 they are
                            ' Booleans, so each one goes through ChengeBoolean, which turns an
                            ' empty string into False.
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

                ' The edit flag is translated between the two versions' enums rather than assigned
                ' directly.
                .EditFlag = [Common].CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. An empty string gives False. Any other value uses
        ''' Visual Basic's implicit String-to-Boolean conversion: "True" and "False" parse as
        ''' expected, numeric text is True unless it is zero, and other text throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this overload keeps every entry, including NotRegistered ones,
        ''' and converts each one through the reflection-based overload below.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection) As DataObjectV70.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV70.Device.Address.CAbbrCollection
            For Each source As DataObjectV74.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first so that V70 members with no V74 counterpart keep their
        ''' default values. Transfer then copies the members the two types share. The edit flag is
        ''' assigned last, so the value mapped by GetEditFlag overrides whatever the reflection copy
        ''' wrote there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CAbbr) As DataObjectV70.Device.Address.CAbbr
            Dim dest As New DataObjectV70.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = [Common].CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
