' Converts V40 address book abbreviation entries into their V612 counterparts. CreateCollection
' builds a new V612 list from scratch. MoveCollection instead writes converted entries over
' existing V612 entries that carry an edit flag, starting at a given index. Both pass each source
' entry through IsEnableSendMode and hand the kept ones to ConvertItem. ConvertItem copies fields
' one by one, fills a few V612-only values with fixed literals and maps the edit flag through
' CCommon.GetEditFlag. Because ConvertItem either fills the object it is given or creates one when
' given Nothing, both collection methods share it.
Option Strict On

Imports System.Collections.ObjectModel
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV34.Common

Namespace V40toV612.Address


    ''' <summary>
    ''' Holds only shared methods and no state, so calls can come in any order. Each method works
    ''' only on the objects passed to it.
    ''' </summary>
    Public Class CAbbr

#Region "Class Method"
        ''' <summary>
        ''' Create collection list
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection


            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            ' Source order is kept. Each entry that passes IsEnableSendMode becomes a brand new
            ' V612 object, since dest is passed as Nothing, and is appended. Entries that fail are
            ' dropped, so the result can be shorter than sourceList, and an empty source gives an
            ' empty collection. Unlike MoveCollection, edit flags play no part here.
            For Each tmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(tmp) Then
                    destList.Add(CAbbr.ConvertItem(tmp, Nothing))
                End If
            Next

            Return destList

        End Function


        ''' <summary>
        ''' Overwrites existing destList entries in place instead of appending. First it records the
        ''' indexes, from intStartIndex onward, of entries flagged Modified or Registered. Then it
        ''' walks sourceList and converts qualifying entries into those slots one by one, returning
        ''' how many slots were written. Example: destList flags at 0..4 are Registered, some other
        ''' flag, Modified, Registered, some other flag, and intStartIndex is 1. That gives index =
        ''' {2, 3}; if three source entries qualify, the first two fill slots 2 and 3 and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim arrayCount As Integer = 0
            ' index starts as Nothing and grows by one element per match through ReDim Preserve,
            ' so once the scan ends its length equals arrayCount.
            Dim index As Integer() = Nothing
            Dim count As Integer = 0

            ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the last
            ' index of destList.
            If intStartIndex <= (destList.Count - 1) Then
                ' intStartIndex is expected to be zero or more, since it is used directly as an
                ' index into destList.
                For i = intStartIndex To (destList.Count - 1) Step 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
                              DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered

                            ReDim Preserve index(arrayCount)

                            index(arrayCount) = i
                            arrayCount += 1

                    End Select
                Next

                ' With no flagged slots, sourceList is never read and 0 is returned.
                If arrayCount > 0 Then
                    For Each tmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr In sourceList
                        ' A source entry qualifies only if its V40 flag is Registered, Modified or
                        ' Appended and its send mode passes IsEnableSendMode. This set differs
                        ' from the slot test above, which accepts only Modified and Registered.
                        Select Case tmp.EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                  DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                  DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' count is both the next position in index and the running total
                                ' that is returned. The loop still visits every remaining source
                                ' entry after count reaches arrayCount.
                                If count < arrayCount AndAlso IsEnableSendMode(tmp) Then

                                    ' Slots are filled in the order they were found. Qualifying
                                    ' source entries beyond arrayCount are not written. The slot
                                    ' object is not Nothing, so ConvertItem fills it in place.
                                    CAbbr.ConvertItem(tmp, destList(index(count)))
                                    count += 1
                                End If

                        End Select
                    Next
                End If
            End If

            Return count
        End Function

        ''' <summary>
        ''' Check the enable Send mode
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As Boolean
            Dim eSendMode As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType

            eSendMode = source.WhatIsMySendMode

            ' Returns False only when WhatIsMySendMode gives NotRegistered and True for any other
            ' value, so only such entries are left out of both collection methods.
            Select Case eSendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                   DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                   DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False
                Case Else

                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert Address
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

            ' A Nothing dest is replaced by a new object. Because dest is ByRef, the caller's
            ' variable then points to that same object, which is also the return value.
            If dest Is Nothing Then dest = New DataObjectV612.Device.Address.CAbbr
            ' The nested objects of dest, such as SendConfiguration, FaxConfiguration and their
            ' sub-parts, are written into rather than replaced, so they must already exist on
            ' dest. Every nested part of source that is read must be non-Nothing too. Any dest
            ' member not assigned here keeps the value it already had, whether from construction
            ' or from the existing entry MoveCollection passes in.
            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name

                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the one nested object built fresh here, so any earlier one on
                ' dest is dropped. UseReferLicence and ReferGroupNo get fixed values, and only
                ' ReferPossibleLevel comes from source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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

                    ' Settings for every transport (email, FTP, SMB, box, fax, Ifax, SIP fax, IP
                    ' address fax, WebDAV) are copied whatever SendMode holds, not just the block
                    ' that SendMode selects.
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

                        ' The SmimeSetting fields are copied one at a time into the existing dest
                        ' SmimeSetting, while SmimeData is assigned in a single step.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                With .FaxConfiguration
                    ' Of NetworkFaxMode only Model is copied; its other members keep the values
                    ' dest already had.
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

                            ' These capability and resolution values pass through
                            ' CCommon.ChengeBoolean, since the V40 members have no Is prefix and
                            ' are not assigned directly. The paper and compression flags below, by
                            ' contrast, are copied as they are.
                            .IsIfaxCapability = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability

                                .IsResol200_100 = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = V40toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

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

                ' The edit flag goes through CCommon.GetEditFlag rather than direct assignment
                ' because it moves from the V40 enum type to the V612 one.
                .EditFlag = V40toV612.Common.CCommon.GetEditFlag(source.EditFlag)

            End With


            ' Returning the same reference as dest lets CreateCollection add the result directly,
            ' while MoveCollection can ignore it.
            Return dest

        End Function

#End Region

    End Class

End Namespace
