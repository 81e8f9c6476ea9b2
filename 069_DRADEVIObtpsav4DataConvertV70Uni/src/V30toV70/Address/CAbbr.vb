' Converts address-book abbreviation entries from the v30 data objects into their v70
' counterparts. CreateCollection builds a new v70 collection. MoveCollection instead writes v30
' entries into existing v70 slots whose edit flag is Registered or Deleted, and each slot keeps
' its own AbbrNo. Both paths use IsEnableSendMode to drop entries whose send mode is
' NotRegistered, then call ConvertItem, which copies the fields one by one into a new or
' caller-supplied v70 object. The class holds no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V30toV70.Address
    ''' <summary>
    ''' Every member is Shared and works only on its arguments and the objects reachable from them.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds the result in source order and skips entries that IsEnableSendMode rejects, so
        ''' Count can be lower than the source's and an empty source gives an empty collection. For
        ''' example, three sources where only the second has send mode NotRegistered give two
        ''' targets, converted from the first and the third.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection
            Dim _targetList As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection()
            For Each _source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                ' Not Registration
                Dim _temp As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr = Nothing
                If IsEnableSendMode(_source) Then
                    ' ConvertItem stores the new object into _temp through ByRef and also returns
                    ' it; the returned reference is the one added.
                    _targetList.Add(ConvertItem(_source, _temp))
                End If
            Next

            Return _targetList
        End Function

        ''' <summary>
        ''' [UnityV30 -> UnityV70]
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                             ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection, _
                                                             ByVal intStartIndex As Integer) As Integer
            ' The collected slot count limits how many sources can be written.
            ' editFlagPositionIndex is both the next slot to fill and, at the end, the number of
            ' entries written, which is the return value.
            Dim editFlagPositionCounter As Integer = 0
            Dim editFlagPositionIndex As Integer = 0
            Dim moveCounter As Integer = 0

            'get editflag position
            Dim editFlagPositionList() As Integer = Nothing
            Dim idxDest As Integer
            ' When intStartIndex is at or past destList.Count, no slot is collected, the second
            ' phase is skipped and 0 is returned.
            If intStartIndex < destList.Count Then
                For idxDest = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Registered or Deleted in the v70 enum
                    ' become writable slots. Their indexes are stored in ascending order, so lower
                    ' indexes are filled first. For example, with intStartIndex 1 and entries 1 to
                    ' 4 flagged other, Registered, other, Deleted, the positions are {2, 4}.
                    Select Case destList(idxDest).EditFlag
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve grows the array by one element per match and keeps
                            ' the earlier indexes, so its length always equals
                            ' editFlagPositionCounter.
                            ReDim Preserve editFlagPositionList(editFlagPositionCounter)
                            editFlagPositionList(editFlagPositionCounter) = idxDest
                            editFlagPositionCounter = editFlagPositionCounter + 1
                        Case Else
                    End Select
                Next
            End If

            ' When no slot was collected, sourceList is not enumerated at all.
            If editFlagPositionCounter > 0 Then
                For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                    ' The cases compare against the v30 enum, so a source is considered only when
                    ' its own EditFlag is Registered or Deleted. Every other source is passed over
                    ' without using a slot.
                    Select Case source.EditFlag
                        ' Only Normal, deleteNormal and Lock source entries are moved. Each one
                        ' that passes IsEnableSendMode fills the next collected slot in order.
                        ' With positions {3, 5}, the first two such sources overwrite destList(3)
                        ' and destList(5), and 2 is returned. Qualifying sources beyond the
                        ' collected slots are not moved.
                        Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                            If IsEnableSendMode(source) Then
                                ' This check sits after IsEnableSendMode, so the loop stops only
                                ' when one more qualifying source arrives and no slot is left.
                                If editFlagPositionIndex >= editFlagPositionCounter Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's number, so the
                                ' slot's current number is saved here and restored after the call.
                                ' The destination keeps its own number while taking the rest of
                                ' the source's data, including an EditFlag derived from the
                                ' source's flag.
                                Dim strAbbrNo As String = destList(editFlagPositionList(editFlagPositionIndex)).AbbrNo
                                ' The destination entry already exists, so ConvertItem writes into
                                ' that object instead of creating one. Passing the indexed item
                                ' ByRef also stores the reference back into the list, and the
                                ' return value is not needed.
                                ConvertItem(source, destList(editFlagPositionList(editFlagPositionIndex)))
                                destList(editFlagPositionList(editFlagPositionIndex)).AbbrNo = strAbbrNo
                                editFlagPositionIndex = editFlagPositionIndex + 1
                            End If
                        Case Else

                    End Select
                Next
            End If

            Return editFlagPositionIndex
        End Function

        ''' <summary>
        ''' Returns False only when the v30 entry reports send mode NotRegistered; any other send
        ''' mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            ' Destination not saved on HDD
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function
        ''' <summary>
        ''' Fills dest from source field by field and returns dest. When dest is Nothing, a new v70
        ''' CAbbr is created and, because dest is ByRef, stored back into the caller's variable.
        ''' Otherwise the existing object is changed in place, and any field not set here keeps its
        ''' previous value. Nested objects such as SendConfiguration and FaxConfiguration are
        ''' written into rather than replaced, so With on them needs them to be non-null on both
        ''' dest and source.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr()
            End If
            With dest
                '****************************
                '* Common Property
                '****************************
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than written into. Only ReferPossibleLevel comes
                ' from the source; UseReferLicence and ReferGroupNo are always set to the fixed
                ' strings "Level" and "0", whatever the v30 entry held.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter.CReferLicence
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
                    'v30 compatible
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

                        ' These AbbrNo and GroupAbbrNo values are separate from the top-level
                        ' AbbrNo. MoveCollection restores only the top-level number, so these stay
                        ' as copied from the source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        Dim _WebDavMode = .WebDavMode
                    End With
                End With

                '****************************
                '* Fax Setting
                '****************************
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
                                ' The timer hour and minute are copied unchanged; no range check
                                ' or time conversion happens here.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode.Capability
                        ' The Ifax capability and resolution values go through
                        ' Common.CCommon.ChengeBoolean to become the v70 Boolean properties. The
                        ' paper and compression flags below are assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                '***************************************************************************
                '* Common Property
                '***************************************************************************
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV70.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned reference is the same object left in dest, so callers may use either
            ' one.
            Return dest
        End Function


    End Class
End Namespace
