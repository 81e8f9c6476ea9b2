' Converts V71 address-book abbreviation entries into V62 ones, either as a new collection or by
' overwriting reusable slots in an existing one. CreateCollection and MoveCollection both pass
' sources through IsEnableSendMode and hand each remaining entry to ConvertItem, which copies
' fields one by one into a new or supplied V62 object. Convert, in its list and single forms,
' fills V62 defaults and then copies by reflection, with no send-mode filter. Every path ends by
' mapping EditFlag through Common.CCommon.GetEditFlag. The class keeps no state, so its methods
' may be called in any order.
Imports System.Collections.Generic
Imports System.Linq

Namespace V71toV62.Address
''' <summary>
''' Class of the Abbr to be displayed by the soft device button.
''' </summary>
''' =======================================================================
Public Class CAbbr

#Region "Constant and Delegate Definitions ======================================="

#End Region

#Region "Member variable Definitions============================================="

#End Region

#Region "Constractor & Destructor Definitions ==================================="


#End Region

#Region "Methods Definitions ==================================================="

#Region "Conversion of the data model"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' data conversion of source to destination type.
    ''' </summary>
    ''' <param name="sourceList">source original list.</param>
    ''' <returns>Conversion destination data.</returns>
    ''' -----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection

        ' A new V62 collection is always returned. An empty source, or one whose entries all fail
        ' the send-mode check, gives an empty collection, and kept entries stay in source order.
        Dim destList As DataObjectV62.Device.Address.CAbbrCollection
        destList = New DataObjectV62.Device.Address.CAbbrCollection()
        For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are dropped here, so the result can be
            ' shorter than sourceList.
            If (IsEnableSendMode(source)) Then
                ' Passing Nothing makes ConvertItem build a new V62 object, and that object is
                ' taken from its return value.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList

    End Function

    ''' <summary>
    ''' Reuses existing destination entries instead of appending. Slots from intStartIndex on whose
    ''' flag is AddOnce or Delete are overwritten, in ascending order, by source entries flagged
    ''' AddOnce, None or Update that pass the send-mode check. Returns how many slots were filled.
    ''' Nothing is written and 0 is returned when intStartIndex is past the last index of destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DataObjectV62.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' newIndex lists the dest indices that may be overwritten and addCount is its length.
        ' fileCount counts how many of those slots have been filled so far, and it is also the
        ' return value.
        Dim newIndex() As Integer = Nothing
        Dim addCount As Integer = 0
        Dim fileCount As Integer = 0

        'Search the new File
        If intStartIndex < destList.Count Then
            ' Scans from intStartIndex to the end and records, in ascending order, each slot whose
            ' flag is Appended or Deleted.
            For loopCnt As Integer = intStartIndex To destList.Count - 1
                Select Case destList(loopCnt).EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The array grows by one per hit, and ReDim Preserve keeps the earlier
                        ' indices, so newIndex(0) is always the lowest free slot found.
                        ReDim Preserve newIndex(addCount)
                        newIndex(addCount) = loopCnt
                        addCount += 1
                End Select
            Next

            ' With no reusable slot, sourceList is never read and 0 is returned.
            If addCount > 0 Then
                For Each abbr As DataObjectV71.Device.Address.CAbbr In sourceList
                    ' The V71 flag is compared as an Integer against the V71 enum members. Only
                    ' Appended, Registered and Modified sources are candidates, and all others are
                    ' skipped.
                    Select Case CType(abbr.EditFlag, Integer)
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            If (IsEnableSendMode(abbr)) Then
                                ' The check comes before any write, so the loop stops at the first
                                ' eligible source once every slot is taken. Example: slots 1 and 3
                                ' are free (addCount 2) and there are three eligible sources. The
                                ' first fills slot 1, the second fills slot 3, and the third sees
                                ' fileCount 2 >= 2 and exits, so 2 is returned.
                                If fileCount >= addCount Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's number. The
                                ' slot's own AbbrNo is therefore saved here and put back right
                                ' after, so the slot keeps its number while its contents change.
                                Dim strAbbrNo As String = destList(newIndex(fileCount)).AbbrNo
                                ' Because a non-Nothing dest is passed, the existing slot object
                                ' is updated in place instead of being replaced by a new one.
                                ConvertItem(abbr, destList(newIndex(fileCount)))
                                destList(newIndex(fileCount)).AbbrNo = strAbbrNo
                                fileCount += 1
                            End If
                            Exit Select
                    End Select
                Next
            End If
        End If

        ' Number of slots overwritten, from 0 up to the number of free slots found.
        Return fileCount
    End Function

    ''' <summary>
    ''' Only a send mode of NotRegistered makes an entry ineligible; every other value from
    ''' WhatIsMySendMode counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
        Select Case (source.WhatIsMySendMode())
            Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False
            Case Else
                Return True
        End Select
    End Function


    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' data conversion of source to destination type.(furnished)
    ''' Only the Size of FaxOriginal is supported.
    ''' </summary>
    ''' <param name="source">source original</param>
    ''' <param name="dest">Destination data (It returns newly when set Nothing)</param>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, _
                                        ByRef dest As DataObjectV62.Device.Address.CAbbr) As DataObjectV62.Device.Address.CAbbr
        ' When dest is Nothing, a new object is created, and because dest is ByRef, a caller that
        ' passed a variable also gets the new object through it. When dest is supplied, its fields
        ' are overwritten in place.
        If (dest Is Nothing) Then
            dest = New DataObjectV62.Device.Address.CAbbr()
        End If

        ' Fields are mapped by hand, so a member added to either model is not carried over unless
        ' a line is added here. Apart from ReferLicence, the nested objects of dest are written
        ' into rather than replaced, so they must already exist on dest.
        With dest
            'AbbrNo
            .AbbrNo = source.AbbrNo
            'Name
            .Name = source.Name
            'SearchKey
            .SearchKey = source.SearchKey
            'IsWellUse
            .IsWellUse = source.IsWellUse
            'EnableCommunicationSetting            
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '.ReferLicence
            .ReferLicence = New DataObjectV62.Device.Address.Parameter.CReferLicence()
            ' The V62 reference licence is always built new, with the mode fixed to "Level" and
            ' the group to "0". Only ReferPossibleLevel comes from the source, and any
            ' ReferLicence already on dest is discarded.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The send configuration is copied branch by branch: notification, e-mail info, target
            ' type, then each address mode. Any V62 member not listed keeps whatever dest already
            ' held.
            With .SendConfiguration
                'SendGroup
                .SendGroup = source.SendConfiguration.SendGroup
                'NotificationMode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    'EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                'EmailInfo
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                'TargetAddressType
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                'AddressInfo
                With .AddressInfo
                    'SendMode
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'FtpServerMode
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
                    'SmbMode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    'BoxMode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    'FaxMode
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    'IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    'SipFaxMode V66
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'IPAddressFax V62
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    'WebDav
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    'AbbrNo
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    'GroupAbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'S/MIME Setting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    ' The S/MIME setting is copied field by field into dest's existing
                    ' SmimeSetting, while SmimeData is assigned as one value.
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    'S/MIME Address
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            'FaxConfiguration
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
                            ' Timer hour and minute are copied as they stand, with no range check.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                'IfaxMode
                'IFaxMode -> IfaxMode Unify naming convention
                With .IfaxMode
                    'Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'ResolutionCapability
                        With .ResolutionCapability
                            'V34Amd V6Amd: It corresponds to boolean type.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            ' V71 holds each resolution flag as a string and V62 as a Boolean.
                            ' ChengeBoolean turns an empty string into False and passes any other
                            ' string to CBool.
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'FaxOriginalCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        'CompressionCapability
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' The same object is returned whether it was supplied or created, so callers may use
        ' either the return value or the ByRef argument.
        Return dest
    End Function
    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because VB's = treats Nothing as empty.
    ''' Otherwise CBool parses the text: "True" gives True, "0" gives False, and text that is
    ''' neither a Boolean word nor a number raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If (strParam = "") Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, every source entry is converted with no send-mode filter, so the
    ''' count and order match sourceList.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV62.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV62.Device.Address.CAbbrCollection()
        For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr _
                                    ) As DataObjectV62.Device.Address.CAbbr
        Dim dest As New DataObjectV62.Device.Address.CAbbr()
        ' Defaults are applied first, so any V62 member the reflection transfer leaves untouched
        ' keeps a default value.
        dest.SetDefault(True)

        Dim objDest As Object = dest
        ' The destination is handed over through an Object variable, and dest is the value this
        ' method goes on to return.
        CTransferByReflection.Transfer(source, objDest)
        ' EditFlag is set after the transfer, so the value mapped by GetEditFlag is the one left
        ' on dest.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
#End Region

#End Region


End Class
End Namespace
