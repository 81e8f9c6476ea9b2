' Converts abbreviated-dial address entries from the V421 object model into V71 objects.
' CreateCollection and MoveCollection copy field by field through ConvertItem and skip entries
' whose send mode IsEnableSendMode rejects. The two Convert overloads take every entry and copy it
' through a reflection transfer over a defaulted object. CreateCollection builds new objects,
' while MoveCollection overwrites existing destination entries whose edit flag marks them as
' reusable and keeps each slot's AbbrNo. Every path ends by mapping the V421 edit flag to its V71
' value through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V421toV71.Address

''' <summary>
''' Holds only shared functions, so no state is kept between calls.
''' </summary>
Public Class CAbbr


    ''' <summary>
    ''' Builds a fresh V71 collection that holds only the entries whose send mode passes
    ''' IsEnableSendMode, in source order.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
            If (IsEnableSendMode(source)) Then
                ' Passing Nothing makes ConvertItem create a new V71 object for each entry.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites reusable destination entries, those at or after intStartIndex flagged Modified or
    ''' Deleted, with qualifying source entries, and returns how many were overwritten.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i, j As Integer
        Dim indexs() As Integer = Nothing
        j = 0
        Dim intDestIndex As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If (intStartIndex < .Count) Then
                ' Example: with intStartIndex 1 and entries 2 and 4 flagged Modified or Deleted,
                ' the scan records indexs = {2, 4} and j ends at 2. Entries before intStartIndex
                ' are never examined.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve grows the array by one element per match while
                            ' keeping the earlier indexes, so indexs stays Nothing when nothing
                            ' matches.
                            ReDim Preserve indexs(j)
                            indexs(j) = i
                            j += 1
                    End Select
                Next

                ' Qualifying source entries fill the collected positions in order. In the example,
                ' two qualifying entries overwrite positions 2 and 4, and 2 is returned. Once
                ' every position is filled, the remaining entries are not moved.
                If (j > 0) Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Only source entries flagged Appended, Registered or Modified
                            ' qualify; any other flag is skipped without using a slot.
                            Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' An entry with an excluded send mode also leaves the slot count
                                ' unchanged, so the next qualifying entry takes that slot.
                                If (IsEnableSendMode(source)) Then
                                    ' This limit check sits inside both filters, so the loop only
                                    ' stops when a further qualifying entry finds no free slot.
                                    If intDestIndex >= j Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source number, so the
                                    ' slot's own number is saved here and written back afterwards.
                                    ' The entry keeps its position number but takes on the
                                    ' source's contents.
                                    Dim strAbbrNo As String = .Item(indexs(intDestIndex)).AbbrNo
                                    ' The existing entry is passed in, so ConvertItem fills it in
                                    ' place instead of creating an object, and its return value is
                                    ' not needed.
                                    ConvertItem(source, .Item(indexs(intDestIndex)))
                                    .Item(indexs(intDestIndex)).AbbrNo = strAbbrNo
                                    intDestIndex += 1
                                End If
                        End Select
                    Next
                End If

            End If


        End With

        ' Ranges from 0 up to the number of collected positions.
        Return intDestIndex
    End Function


    ''' <summary>
    ''' Returns False for the NotRegistered, GroupAbbr and SipFax send modes, which keeps those
    ''' entries out of CreateCollection and MoveCollection, and True for every other mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV421.Device.Common.CEnumDefine.SendModeType.GroupAbbr, DataObjectV421.Device.Common.CEnumDefine.SendModeType.SipFax, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies the source field by field into dest, or into a new object when dest is Nothing.
    ''' Because dest is ByRef, a caller passing a Nothing variable gets the new object back through
    ''' it as well as through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced by a fresh object, so any licence data already on
            ' dest is discarded.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CReferLicence

            ' UseReferLicence and ReferGroupNo are fixed at "Level" and "0" for every entry; only
            ' ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The nested With blocks write into sub-objects that dest must already hold. One that
            ' is Nothing raises a NullReferenceException, and so does a missing sub-object on the
            ' source side.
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
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' This AbbrNo belongs to AddressInfo and is copied unchanged; MoveCollection
                    ' restores only the top-level AbbrNo.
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
                    ' When the V34 modem is on, ECM is forced on. A source with IsV34ModemOFF
                    ' False and IsEcmOFF True ends with IsEcmOFF False, while a source with both
                    ' flags True keeps ECM off.
                    If (Not .IsV34ModemOFF) AndAlso .IsEcmOFF Then
                        .IsEcmOFF = False
                    End If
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
                            ' The V421 resolution values are strings and the V71 ones are
                            ' Booleans; ChengeBoolean turns an empty string into False.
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

            ' The V421 edit flag is mapped to its V71 counterpart rather than copied, since the
            ' two come from separate enumerations.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because VB compares Nothing as equal to
    ''' "". Any other text goes through CBool, so "True" or "1" gives True, and text that CBool
    ''' cannot read raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this converts every entry with no send-mode filter and keeps the
    ''' source order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Builds the V71 entry from a defaulted object and a reflection transfer instead of
    ''' ConvertItem's explicit field list.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

        ' Defaults are set first so that any member the transfer leaves untouched still holds a
        ' default value.
        dest.SetDefault(True)

        ' obj starts out referring to the same instance as dest, so member changes made through it
        ' are visible through dest.
        Dim obj As Object = dest
        CTransferByReflection.Transfer(source, obj)

        ' Set after the transfer so the mapped V71 flag replaces any value the transfer wrote
        ' there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
