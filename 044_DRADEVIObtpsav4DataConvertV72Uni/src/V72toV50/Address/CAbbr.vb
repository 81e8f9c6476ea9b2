' Converts V72 address book entries (CAbbr) into V50 entries by two separate routes. In the first
' route, CreateCollection, MoveCollection and ConvertItem map each field by hand and skip entries
' that IsEnableSendMode rejects. This route also always rewrites the reference licence to
' level-based access. MoveCollection reuses an existing V50 list by overwriting its Appended or
' Modified slots, from a start index onward, with changed V72 entries in source order. In the
' second route, the Convert pair starts each entry from V50 defaults, fills it through
' CTransferByReflection.Transfer and keeps every entry. Both routes end by mapping EditFlag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV50.Common
Imports pa69o = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports pa69c = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports pa5o = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports pa5og = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter
Imports pa5c = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V72toV50.Address

    ''' <summary>
    ''' Holds only Shared methods and no state, so its methods can be called in any order.
    ''' </summary>
    Public Class CAbbr

#Region "Collection Convert"

        ''' <summary>
        ''' Builds a new V50 list in source order with one ConvertItem result per accepted V72
        ''' entry. Rejected entries leave no gap, so result positions need not match source
        ''' positions. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As pa5o.CAbbrCollection

            Dim destList As New pa5o.CAbbrCollection

            For Each source As pa69o.CAbbr In sourceList

                If (CAbbr.IsEnableSendMode(source)) Then

                    ' Passing Nothing makes ConvertItem create a fresh V50 entry.
                    destList.Add(CAbbr.ConvertItem(source, Nothing))

                End If

            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills existing V50 entries in place instead of appending, and returns how many it
        ''' filled. Example: dest holds 6 items and the start is 2, with Modified at 3 and Appended
        ''' at 5, which gives slots {3, 5}. Source items A Modified, B Registered and C Appended,
        ''' each with an accepted send mode, put A into 3 and C into 5, and the result is 2. Dest
        ''' items before the start index, and those with other flags, are not touched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, _
                                                  ByRef destList As pa5o.CAbbrCollection, _
                                                  ByVal intStartIndex As Integer) As Integer

            ' Holds the positions of the reusable dest slots in ascending order. It stays Nothing
            ' when no slot qualifies, which is why it is read only when deleteCnt is above zero.
            Dim deleteIndex() As Integer = Nothing
            Dim i As Integer
            Dim deleteCnt As Integer = 0

            ' Counts the slots filled so far. It is also the index of the next slot to use in
            ' deleteIndex, and it is the return value.
            Dim convertCnt As Integer = 0

            ' Nothing is moved when intStartIndex is past the last dest position, for
            ' example 5 when dest holds 5 items; the result is then 0.
            If intStartIndex < destList.Count Then

                'Index value before start index should not be changed. 

                For i = intStartIndex To destList.Count - 1

                    ' Only Appended and Modified dest items become reusable slots.
                    Select Case destList.Item(i).EditFlag

                        Case pa5c.CEnumDefine.EEditFlag.Appended, _
                             pa5c.CEnumDefine.EEditFlag.Modified

                            ' The array grows by one per match, so after the loop its length
                            ' equals deleteCnt.
                            ReDim Preserve deleteIndex(deleteCnt)
                            deleteIndex(deleteCnt) = i
                            deleteCnt = deleteCnt + 1

                    End Select

                Next

                ' When no slot is found, the source is not read at all and 0 is returned.
                If (deleteCnt > 0) Then

                    With sourceList

                        For Each source1 As pa69o.CAbbr In sourceList

                            ' Only source items flagged Appended, Modified or Deleted are moved.
                            ' Registered items and other flags are passed over without using a
                            ' slot.
                            Select Case source1.EditFlag

                                Case pa69c.CEnumDefine.EEditFlag.Appended, pa69c.CEnumDefine.EEditFlag.Modified, pa69c.CEnumDefine.EEditFlag.Deleted

                                    ' An item with a moving flag but a rejected send mode is also
                                    ' skipped and uses no slot.
                                    If (CAbbr.IsEnableSendMode(source1)) Then

                                        ' This check runs only once a qualifying item is found, so
                                        ' the loop stops at the first item that would need a slot
                                        ' past the last one. If the source runs out first, the
                                        ' remaining slots keep their old content and the result is
                                        ' below deleteCnt.
                                        If convertCnt >= deleteCnt Then Exit For
                                        ' The slot object is not Nothing here, so ConvertItem
                                        ' writes into the existing V50 entry instead of creating
                                        ' one. This replaces the listed fields and EditFlag.
                                        CAbbr.ConvertItem(source1, destList.Item(deleteIndex(convertCnt)))

                                        convertCnt = convertCnt + 1

                                    End If

                            End Select

                        Next

                    End With

                End If

            End If

            ' The result lies between 0 and the number of collected slots.
            Return convertCnt

        End Function

        ''' <summary>
        ''' Returns False when the entry's send mode is NotRegistered and True for every other mode.
        ''' CreateCollection and MoveCollection drop entries that get False; Convert never calls
        ''' this.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As pa69o.CAbbr) As Boolean

            Dim retVal As Boolean = True

            Select Case source.WhatIsMySendMode

                Case pa69c.CEnumDefine.SendModeType.NotRegistered, _
                     pa69c.CEnumDefine.SendModeType.NotRegistered, _
                     pa69c.CEnumDefine.SendModeType.NotRegistered

                    retVal = False

            End Select

            Return retVal

        End Function

#End Region

#Region "Item Convert"
        ''' <summary>
        ''' Copies the V72 entry into dest field by field and returns it. When dest is Nothing, a
        ''' new V50 entry is created, and because dest is ByRef the caller's variable receives it
        ''' too. Only the listed properties are written, so any other property of a reused dest
        ''' keeps its old value. ReferLicence is the only nested object replaced; the others are
        ''' written through the objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As pa69o.CAbbr, ByRef dest As pa5o.CAbbr) As pa5o.CAbbr

            If dest Is Nothing Then
                dest = New pa5o.CAbbr
            End If

            With dest
                ' Entry number, name, search key and the usage and communication flags copy
                ' straight across.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' A new ReferLicence replaces whatever dest held. Access is always level-based
                ' with group "0", and only ReferPossibleLevel comes from the source, so a V72
                ' group number is not carried over.
                .ReferLicence = New pa5og.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Notification mail, subject and contents numbers, target address type and the
                ' address data for every send mode are copied, whichever mode SendMode selects.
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

                        ' SendMode is copied unchanged, and the per-mode blocks below are copied
                        ' as well, so settings for modes other than the selected one are kept.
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
                        ' S/MIME address data and certificate data are copied as held, with
                        ' CertSize set next to CertData so the two stay paired.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' FaxConfiguration is mapped field by field. The only changes in value are the
                ' CommLine rule and the string-to-Boolean resolution flags.
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' When the source line is Line3 or
                            ' Line4, the inner CommLine value becomes "None". Otherwise that value
                            ' is left as dest already held it.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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

                    ' Send options, including the timer hour and minute and the TxSUB and TxPWD
                    ' values, are copied without any range check.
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

                    ' The IfaxMode capability block copies paper width and compression flags
                    ' directly; only the resolution flags change type.
                    With .IfaxMode

                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V72 holds these resolution flags as strings and V50 holds them
                                ' as Booleans. ChengeBoolean turns an empty or Nothing string into
                                ' False, so an unset V72 flag becomes a disabled V50 flag.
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
                ' EditFlag is set last, mapped from the V72 enum through CCommon.GetEditFlag. On a
                ' MoveCollection slot this replaces the slot's Appended or Modified flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function
        'Platform can't save the data that is excepte "".
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so a Nothing value also returns False here and
            ' never reaches CBool.
            If (strParam = "") Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text, where zero
            ' gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function
#End Region

#Region "From V72 to 0 Convert for eeprom service"
        ''' <summary>
        ''' Converts every entry, including those IsEnableSendMode would reject, into a new list in
        ''' source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As CAbbrCollection) As pa5o.CAbbrCollection
            Dim retList As New pa5o.CAbbrCollection
            For Each _data As pa69o.CAbbr In sourceList
                retList.Add(Convert(_data))
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this path applies no ReferLicence, CommLine or resolution-flag
        ''' rules. It starts from V50 defaults so that properties the transfer does not set keep
        ''' their default values.
        ''' </summary>
        Public Shared Function Convert(ByVal source As pa69o.CAbbr) As pa5o.CAbbr
            Dim ret As New pa5o.CAbbr
            ret.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(ret))
            ' Set after the transfer, so the mapped flag replaces whatever EditFlag the transfer
            ' left.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function
#End Region
    End Class

End Namespace
