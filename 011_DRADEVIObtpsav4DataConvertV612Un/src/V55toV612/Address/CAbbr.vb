' Converts address book abbreviation entries from the V55 data objects to the V612 ones, by two
' routes. CreateCollection and MoveCollection use IsEnableSendMode to drop entries whose send mode
' is NotRegistered or Fax. They map each remaining entry field by field in ConvertItem, which also
' fixes the V612 refer licence to the type "Level" and the group "0". CreateCollection builds a
' new list, while MoveCollection overwrites existing Appended or Modified V612 entries in place
' and returns how many it filled. Convert keeps every entry, unfiltered, and fills it from
' defaults plus a reflection transfer instead. In every route the edit flag is mapped through
' CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V55toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V55toV612.Address
    ''' <summary>
    '''   CAbbr convert object
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr

        ''' <summary>
        '''   Create and set collection unique of UI
        ''' </summary>
        ''' <param name="sourceList">Collection of object is converted</param>
        ''' <returns>Collection result</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList _
                                                 As DataObjectV55.Device.Address.CAbbrCollection _
                                                 ) As DataObjectV612.Device.Address.CAbbrCollection

            ' Create a collection
            Dim destList As New DataObjectV612.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV55.Device.Address.CAbbr

            ' Movecollection
            For Each sourceItem In sourceList
                ' Entries rejected by IsEnableSendMode are left out entirely, so destList can be
                ' shorter than sourceList and positions in the two lists no longer match.
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V612 object, and the
                    ' source's edit flag is carried over in mapped form, not reset.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            ' An empty source, or one whose entries are all filtered out, gives an empty but
            ' non-Nothing collection.
            Return destList

        End Function


        ''' <summary>
        '''   Change new-edit object to destination property (No delete item).
        ''' </summary>
        ''' <param name="sourceList">
        ''' Root source object is referenced.
        ''' (New-edit object.)
        ''' </param>
        ''' <param name="destList">
        ''' Root destination object is referenced.
        ''' (UI edit object.)
        ''' </param>
        Public Shared Function MoveCollection(ByVal sourceList _
                                             As DataObjectV55.Device.Address.CAbbrCollection, _
                                                 ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, _
                                                 ByVal intStartIndex As Integer _
                                                 ) As Integer
            ' i walks dest from intStartIndex, while j counts the source entries written and is
            ' also the next unused slot in idxList.
            Dim i As Integer
            Dim sourceItem As DataObjectV55.Device.Address.CAbbr
            ' idxList holds, in ascending order, the dest indices that may be overwritten, and
            ' cntAdd is its length.
            Dim idxList() As Integer = Nothing
            Dim cntAdd As Integer = 0
            Dim j As Integer = 0
            ' destList itself is never reassigned, only its items are changed, so callers see the
            ' updates through the same collection object.
            With destList
                ' Nothing is touched unless intStartIndex is at most Count - 1, so a start beyond
                ' the last entry returns 0.
                If intStartIndex <= (.Count - 1) Then
                    ' Only positions from intStartIndex onward are scanned, so earlier entries are
                    ' never overwritten, even when they are Appended or Modified.
                    For i = intStartIndex To (.Count - 1)
                        ' Registered entries and those with any other flag are skipped here, so
                        ' they keep their current contents.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Add edit target's index
                                ReDim Preserve idxList(cntAdd)
                                idxList(cntAdd) = i
                                cntAdd += 1
                                Continue For
                        End Select
                    Next
                    ' With no writable slot the source list is not walked at all and j stays 0.
                    If cntAdd > 0 Then
                        ' Example: with Count 6 and intStartIndex 2, dest flags at 2 to 5 of
                        ' Registered, Appended, Modified, Appended give idxList {3, 4, 5}. Sources
                        ' A (Modified, passes the send mode check), B (Registered, Fax) and C
                        ' (Appended, passes) then fill slot 3 with A, skip B, and fill slot 4 with
                        ' C. Slot 5 keeps its data and 2 is returned.
                        For Each sourceItem In sourceList
                            ' Source entries with any other edit flag fall to Case Else and use no
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The same send mode filter as CreateCollection applies, so
                                    ' rejected entries use no slot either. Qualifying source
                                    ' entries beyond the collected slots are not moved.
                                    If IsEnableSendMode(sourceItem) = True AndAlso j < cntAdd Then
                                        ' Source and dest entries are paired purely by order, not
                                        ' by AbbrNo. The dest item is not Nothing, so ConvertItem
                                        ' overwrites its fields in place, AbbrNo and EditFlag
                                        ' included.
                                        ConvertItem(sourceItem, .Item(idxList(j)))
                                        j += 1
                                    End If
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of dest entries overwritten, from 0 up to the number of
            ' slots collected.
            Return j
        End Function

        ''' <summary>
        '''   Check if send mode is enable
        ''' </summary>
        ''' <param name="source">Source object is converted</param>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Starts True, so any send mode not listed below is accepted.
            Dim eRet As Boolean = True

            ' The mode comes from the V55 entry's WhatIsMySendMode, and NotRegistered or Fax makes
            ' the entry ineligible for both CreateCollection and MoveCollection.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    eRet = False
            End Select

            Return eRet
        End Function

        ''' <summary>
        '''    Convert a item of Address Book
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                            ByRef dest As DataObjectV612.Device.Address.CAbbr _
                                           ) As DataObjectV612.Device.Address.CAbbr

            ' Callers may pass Nothing to get a new object or pass an existing V612 entry to
            ' overwrite. Either way the same object is left in dest and returned.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If


            ' Only the fields below are written, so any other field of an existing dest keeps its
            ' value, and a new dest keeps whatever New gave it.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' A new CReferLicence replaces any existing one, so an existing dest loses its
                ' earlier licence settings, and only the possible level comes from the source.
                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
                ' The licence type is always the text "Level", whatever the V55 entry held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

                ' The refer group is always "0" rather than copied from the source.
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration and the nested objects below are not created here, so dest
                ' must already hold them, and a Nothing one would raise NullReferenceException.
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
                        ' Every per-mode block below is copied whichever SendMode is set, so the
                        ' unused modes carry their V55 values too.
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

                        ' These AbbrNo and GroupAbbrNo belong to AddressInfo and are copied
                        ' separately from the entry's own AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' Smime Setting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    ' ConvertItem itself runs no send mode check, so a Fax entry passed in
                    ' directly still has all of these fax settings converted.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' FaxCommonMode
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
                    ' FaxSendMdde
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
                    ' IfaxMode
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V55 holds each resolution flag as text and V612 as Boolean, so
                                ' ChengeBoolean turns empty text into False and anything else into
                                ' CBool's result.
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


                ' Set last, and because the two EEditFlag enums are separate types under Option
                ' Strict, the value goes through CCommon.GetEditFlag instead of being copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Empty text gives False, and Nothing counts as empty because VB string comparison treats
        ''' it like "". Other text goes to CBool, so "True" or "1" gives True and "False" or "0"
        ''' gives False, while text CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        '''   Convert collection data from sourceList to destList
        ''' </summary>
        ''' <param name="sourceList">source list is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList _
                                        As DataObjectV55.Device.Address.CAbbrCollection _
                                       ) As DataObjectV612.Device.Address.CAbbrCollection

            ' Unlike CreateCollection this keeps every entry, Fax and NotRegistered included, so
            ' the result has one entry per source entry in the same order.
            Dim destList As New DataObjectV612.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV55.Device.Address.CAbbr

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        '''   Convert public informtion
        ''' </summary>
        ''' <param name="source">source is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr _
                                       ) As DataObjectV612.Device.Address.CAbbr

            ' This route does not apply ConvertItem's fixed refer licence values, so the result
            ' depends only on SetDefault and Transfer.
            Dim dest As New DataObjectV612.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so any member Transfer leaves untouched
            ' keeps its default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after Transfer, so the value mapped by CCommon.GetEditFlag is
            ' what remains.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function


    End Class
End Namespace
