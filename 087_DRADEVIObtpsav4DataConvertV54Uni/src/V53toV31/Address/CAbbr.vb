' Converts V53 address-book entries into V31 ones by two routes. CreateCollection and
' MoveCollection use the member-by-member copy in ConvertItem and leave out entries whose send
' mode IsEnableSendMode rejects. MoveCollection reuses destination slots flagged Deleted or
' Registered and keeps each slot's own AbbrNo. The Convert overloads instead start from a
' defaulted V31 object, hand the copying to CTransferByReflection, and apply no send-mode filter.
' Every route finishes by mapping the edit flag through CCommon.GetEditFlag.
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address
''' <summary>
''' Stateless: every member is Shared and no fields are kept between calls.
''' </summary>
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V31.Device.Address.CAbbrCollection
        Dim destList As New V31.Device.Address.CAbbrCollection

        For Each item As V53.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is WebDav or NotRegistered are dropped, so the result can be
            ' shorter than the source. Each remaining entry gets a new V31 object.
            If IsEnableSendMode(item) = False Then
                Continue For
            End If

            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection, ByRef destList As V31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intLoopIndex As Integer
        ' Grows by one entry per reusable slot and stays Nothing when there is none, which is why
        ' the second pass is guarded by intMaxEditCount.
        Dim intEditAbbrIndex() As Integer = Nothing
        Dim intMaxEditCount As Integer = 0
        Dim intCountEdit As Integer = 0

        With destList
            ' The comparison includes the last index, so only when intStartIndex is past it no
            ' slot is scanned and 0 is returned.
            If (intStartIndex <= (.Count - 1)) Then
                ' First pass records, in ascending order, the indices from intStartIndex onward
                ' whose V31 flag is Deleted or Registered. Slots with any other flag are never
                ' overwritten.
                For intLoopIndex = intStartIndex To (.Count - 1)
                    Select Case .Item(intLoopIndex).EditFlag
                        Case V31.Device.Common.CEnumDefine.EEditFlag.Deleted, V31.Device.Common.CEnumDefine.EEditFlag.Registered
                            'DO NOTHING
                        Case Else
                            'SKIP
                            Continue For
                    End Select

                    'logic to know edit item index at destList
                    ReDim Preserve intEditAbbrIndex(intMaxEditCount)
                    intEditAbbrIndex(intMaxEditCount) = intLoopIndex
                    intMaxEditCount = (intMaxEditCount + 1)
                Next


                If 0 < intMaxEditCount Then
                    ' Second pass pairs each source entry that is flagged Registered, Appended or
                    ' Modified and has an accepted send mode with the next recorded slot, and
                    ' stops once all slots are used. Example: slots 0 to 3 flagged Appended,
                    ' Deleted, Registered and Modified record slots 1 and 2. A WebDav source entry
                    ' is passed over, and the next two accepted entries fill slots 1 and 2, so 2
                    ' is returned.
                    For Each sourceItem As V53.Device.Address.CAbbr In sourceList

                        Select Case sourceItem.EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Registered, V53.Device.Common.CEnumDefine.EEditFlag.Appended, V53.Device.Common.CEnumDefine.EEditFlag.Modified

                                If IsEnableSendMode(sourceItem) Then
                                    If intCountEdit >= intMaxEditCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source number. The
                                    ' slot's own number is therefore saved here and restored after
                                    ' conversion, so the destination keeps its numbering while its
                                    ' content comes from the source.
                                    Dim strAbbrNo As String = .Item(intEditAbbrIndex(intCountEdit)).AbbrNo
                                    ConvertItem(sourceItem, .Item(intEditAbbrIndex(intCountEdit)))
                                    .Item(intEditAbbrIndex(intCountEdit)).AbbrNo = strAbbrNo
                                    intCountEdit = (intCountEdit + 1)
                                End If

                        End Select
                    Next

                End If
            End If
        End With

        ' Number of slots overwritten, from 0 up to the number of reusable slots found.
        Return intCountEdit
    End Function

    Private Shared Function IsEnableSendMode(ByVal source As V53.Device.Address.CAbbr) As Boolean
        Dim enableSendMode As Boolean = True
        ' Only WebDav and NotRegistered give False; every other send mode, whether listed below or
        ' falling to Case Else, gives True.
        Select Case source.WhatIsMySendMode()

            Case V53.Device.Common.CEnumDefine.SendModeType.WebDav, V53.Device.Common.CEnumDefine.SendModeType.NotRegistered, V53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                enableSendMode = False
            Case V53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                enableSendMode = False
            Case V53.Device.Common.CEnumDefine.SendModeType.Email, V53.Device.Common.CEnumDefine.SendModeType.Ftp, V53.Device.Common.CEnumDefine.SendModeType.Smb, V53.Device.Common.CEnumDefine.SendModeType.Box, V53.Device.Common.CEnumDefine.SendModeType.Fax, V53.Device.Common.CEnumDefine.SendModeType.Ifax, V53.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                enableSendMode = True
            Case Else
                enableSendMode = True
        End Select
        Return enableSendMode
    End Function


    ''' <summary>
    ''' ’PˆÊ‚ÌƒRƒ“ƒo[ƒg
    ''' </summary>
    ''' <param name="source">“ü—Íƒf[ƒ^</param>
    ''' <param name="dest">o—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, ByRef dest As V31.Device.Address.CAbbr) As V31.Device.Address.CAbbr
        ' A Nothing destination gets a new object; a given destination is updated in place, which
        ' is how MoveCollection fills its slots.
        If dest Is Nothing Then dest = New V31.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' The reference licence is always replaced. Only the permitted level comes from the
            ' source; the usage mode and group number are fixed, so source group settings are not
            ' carried over.
            .ReferLicence = New V31.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The send configuration is copied member by member into the destination's existing
            ' sub-objects, which are not created here and so must already be present.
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
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' S/MIME members are assigned one by one into the destination's own
                    ' SmimeSetting instead of replacing that object.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'CFaxCommonMode begin
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' The source line is compared with Equals, so it must not be Nothing. For
                        ' "Line3" or "Line4" the line value is still copied, and the nested
                        ' CommLine member is also set to "None".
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

                'CIfaxMode begin
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' V53 resolution flags are strings while the V31 members are Booleans,
                            ' so each one goes through ChengeBoolean.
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

            ' The edit flag is mapped from the V53 enumeration to the V31 one through the common
            ' helper.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False, and so does Nothing, because VB string equality treats
        ' Nothing as empty.
        If (strParam = "") Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text where zero is
            ' False and any other number is True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' AddressInfo“`‚·‚é
    ''' </summary>
    ''' <param name="sourceList">AddressInfo“`Œ³‚·‚é</param>
    ''' <returns>AddressInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V31.Device.Address.CAbbrCollection

        Dim destList As New V31.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, no send-mode filter is applied: each source entry yields
        ' exactly one reflection-based conversion.
        For Each item As V53.Device.Address.CAbbr In sourceList
            destList.Add(Convert(item))

        Next

        Return destList
    End Function

    ''' <summary>
    ''' ’PˆÊ‚ÌƒRƒ“ƒo[ƒg
    ''' </summary>
    ''' <param name="source">“ü—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CAbbr) As V31.Device.Address.CAbbr
        'Default’l•t‚«‚ÌV31newƒCƒ“ƒXƒ^ƒ“ƒX‚ð¶¬‚·‚é
        Dim destObj As Object
        Dim dest As New V31.Device.Address.CAbbr
        ' Defaults are applied first, so anything the transfer writes afterwards takes precedence
        ' over them.
        dest.SetDefault(True)

        destObj = dest
        ' After the transfer, the edit flag is set again through the common helper, so the mapped
        ' value is final whatever the transfer left in it.
        CTransferByReflection.Transfer(source, destObj)

        'dest‚É‚Í‚Ü‚¾ŽÀ‘•‚ÌÄ
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
