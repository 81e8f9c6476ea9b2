' Converts V30 abbreviated-address entries into the V511s Device.Address model. CreateCollection
' builds a fresh list, while MoveCollection overwrites reusable slots of an existing list. Both
' filter source entries through IsEnableSendMode and hand each accepted entry to ConvertItem.
' ConvertItem copies the send, fax and iFax settings field by field, fixes the refer-licence
' values, keeps ECM on while the V.34 modem is on, and maps flags through CCommon helpers.
' MoveCollection relies on ConvertItem updating an existing destination object in place.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV511s.Common


Namespace V30toV511s.Address
Public Class CAbbr

    ''' <summary>
    ''' Edit flags are not checked here, so every source entry with an accepted send mode is
    ''' appended, in source order. For example, five source entries, two of them with send mode
    ''' None, give a three-entry list; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
        Dim destList As New Device.Address.CAbbrCollection

        For Each item As DataObjectV30.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is None or NotRegistered are dropped.
            If Not IsEnableSendMode(item) Then
                Continue For
            End If
            ' A typed Nothing makes ConvertItem allocate a new CAbbr for each appended entry.
            destList.Add(ConvertItem(item, CType(Nothing, Device.Address.CAbbr)))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses existing destination slots instead of appending. Slots from intStartIndex onward
    ''' flagged HasChanged or NewItem are collected in ascending order. Qualifying source entries
    ''' (flag None, NewItem or DeleteActive, with a supported send mode) are then written into them
    ''' in source order. Once every collected slot is filled, the remaining qualifying entries are
    ''' not written. Slots left over keep their old contents.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim idx As Integer
        ' Holds the destination indexes that may be overwritten. It stays Nothing until the first
        ' qualifying slot is found and grows by one element each time.
        Dim CopyIndex() As Integer = Nothing
        Dim CopyCount As Integer = 0
        Dim ReturnCode As Integer = 0

        With destList

            'コピー元格納
            If intStartIndex <= .Count - 1 Then
                For idx = intStartIndex To .Count - 1
                    Select Case destList.Item(idx).EditFlag
                        ' Only slots flagged Modified or Appended are reusable. Slots with any
                        ' other flag, such as Registered or Deleted, are never overwritten.
                        Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve grows the array to CopyCount+1 elements and keeps the
                            ' indexes already stored.
                            ReDim Preserve CopyIndex(CopyCount)
                            CopyIndex(CopyCount) = idx
                            CopyCount = CopyCount + 1
                    End Select
                Next
            End If

            ' With no reusable slot, sourceList is never read.
            If CopyCount > 0 Then
                'Collectionコピー
                Dim moveidx As Integer = 0
                For Each item As DataObjectV30.Device.Address.CAbbr In sourceList
                    Select Case item.EditFlag
                        ' Source entries flagged Registered, Appended or Deleted are candidates.
                        ' Any other entry is skipped without using up a slot.
                        Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If IsEnableSendMode(item) Then
                                ' Stops once every collected slot is filled. For example, with
                                ' intStartIndex 2 and destination flags Modified, Registered,
                                ' Appended at 2 to 4, CopyIndex is {2,4}. Of three qualifying
                                ' source entries, the first goes to slot 2, the second to slot 4
                                ' and the third is never written.
                                If moveidx >= CopyCount Then Exit For
                                ' Overwrites the fields of the object already in that slot,
                                ' including its EditFlag, which afterwards reflects the source
                                ' entry.
                                ConvertItem(item, destList.Item(CopyIndex(moveidx)))
                                moveidx = moveidx + 1
                            End If
                    End Select
                Next
            End If

        End With

        ' Returns the number of reusable slots found, not the number written. With two slots and
        ' one qualifying source entry it still returns 2, and the second slot keeps its old
        ' contents.
        MoveCollection = CopyCount

    End Function

    ''' <summary>
    ''' IsEnableがTrueのSendModeか
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV30.Device.Address.CAbbr) As Boolean
        ' Only the values None and NotRegistered are rejected; every other send mode counts as
        ' enabled. CreateCollection and MoveCollection both depend on this filter.
        Dim Ismode As Boolean

        Select Case source.WhatIsMySendMode
            Case DataObjectV30.Device.Common.CEnumDefine.SendModeType.None _
                    , DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered


                Ismode = False

            Case Else
                Ismode = True
        End Select

        Return Ismode

    End Function

    ''' <summary>
    ''' When dest is Nothing, a new CAbbr is created and, because dest is ByRef, it also reaches the
    ''' caller's variable. Otherwise the given object is filled in place and returned as the same
    ''' reference.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr
        If dest Is Nothing Then dest = New Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new object, so earlier destination values are
            ' lost. Only the refer level comes from the source; the use mode is fixed to "Level"
            ' and the group number to "0".
            .ReferLicence = New Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, the SendConfiguration sub-objects are written in place rather
            ' than recreated, so fields not assigned below keep whatever the destination already
            ' held.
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
                    With .WebDavMode
                    End With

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
                    ' ECM may only stay off when the V.34 modem is also off. For example, source
                    ' IsV34ModemOFF False with IsEcmOFF True gives dest IsEcmOFF False, while
                    ' IsV34ModemOFF True keeps the source ECM value.
                    If .IsV34ModemOFF = False Then
                        If .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If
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
                        ' The iFax capability and resolution values go through
                        ' CCommon.ChengeBoolean to fill the Is* Boolean properties. The
                        ' paper-width and compression flags below are copied directly.
                        .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' The edit flag is mapped last through CCommon.GetEditFlag, so the destination's flag
            ' follows the source entry rather than keeping its previous value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function

End Class
End Namespace
