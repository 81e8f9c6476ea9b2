' Converts address-book abbreviation entries from the DataObjectV66s model into the DataObjectV66
' model. CreateCollection builds a fresh collection, while MoveCollection writes converted entries
' over existing destination entries flagged Appended or Modified. Both paths filter by send mode
' through IsEnableSendMode and copy fields one by one through ConvertItem. The two Convert
' overloads work differently: they apply defaults, copy properties by reflection and keep every
' entry. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66stoV66.Common

Namespace V66stoV66.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new destination collection in source order and skips entries whose send mode is
    ''' NotRegistered. Passing Nothing as dest makes ConvertItem create each destination object, and
    ''' an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
        Dim destcollection As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection()

        For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
            ' The send-mode filter is the only way an entry is dropped here; the edit flag is not
            ' checked.
            If IsEnableSendMode(sourceitem) Then
                destcollection.Add(ConvertItem(sourceitem, Nothing))
            End If
        Next

        Return destcollection
    End Function
    ''' <summary>
    ''' Reuses destination slots instead of adding entries. It records the positions, from
    ''' intStartIndex onward, of destination entries flagged Appended or Modified, overwrites them
    ''' in order with qualifying source entries, and returns how many it overwrote. Example:
    ''' destList has 5 entries, intStartIndex is 2, and entries 2 and 4 are Appended, so
    ''' arrMoveIndex becomes {2, 4}. If three source entries qualify, the first two go into slots 2
    ''' and 4, the third is dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim arrMoveIndex As Integer() = Nothing
        Dim intIndex As Integer = 0
        Dim intCounter As Integer = 0


        With destList
            ' A start index past the last entry, or an empty destination, skips all work and
            ' returns 0.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1

                    ' Only Appended and Modified entries count as reusable; entries with any other
                    ' edit flag keep their contents.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one element per matching slot, so intIndex
                            ' ends up as the number of reusable slots.
                            ReDim Preserve arrMoveIndex(intIndex)
                            arrMoveIndex(intIndex) = i
                            intIndex += 1
                    End Select
                Next i

                ' With no reusable slot, nothing is converted, even when the source has qualifying
                ' entries.
                If intIndex > 0 Then

                    For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
                        Select Case sourceitem.EditFlag
                            ' A source entry counts only if it is flagged Appended, Modified or
                            ' Registered and its send mode is not NotRegistered. Other entries do
                            ' not use up a slot.
                            Case DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(sourceitem) Then
                                    ' Each qualifying source item fills the next slot in order.
                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If intCounter >= intIndex Then Exit For
                                    ' The destination entry at the recorded position is passed to
                                    ' ConvertItem, so its fields are overwritten rather than a new
                                    ' entry being added to the collection.
                                    ConvertItem(sourceitem, .Item(arrMoveIndex(intCounter)))

                                    intCounter += 1
                                End If
                        End Select
                    Next sourceitem
                End If
            End If
        End With

        ' The result ranges from 0 to the number of reusable slots found.
        Return intCounter
    End Function

    ''' <summary>
    ''' Returns False only when the entry reports the NotRegistered send mode. Any other send-mode
    ''' value counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies an abbreviation entry field by field into dest, creates dest when it is Nothing, and
    ''' returns the object dest then refers to. The With blocks need dest's nested objects, such as
    ''' SendConfiguration, FaxConfiguration and their parts, to exist already; a missing one raises
    ''' a NullReferenceException. Destination properties not named here keep whatever value dest
    ''' already had.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr()
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting


            ' The reference licence is always replaced with a new object. Only ReferPossibleLevel
            ' comes from the source, while UseReferLicence is fixed to "Level" and ReferGroupNo to
            ' "0", so other licence settings on the source or on a reused dest are discarded.
            .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'Send group
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                'Notification
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                'Subject
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                'Target address
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                'Address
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
                    ' The S/MIME setting object is written into in place, so dest must already
                    ' carry one. The certificate size and data are copied as separate values.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            'Fax configuration
            With .FaxConfiguration
                'Network fax unit
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'Facsimile common
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        'Communication line (Auto / Line1 / Line2)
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
                'Native
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    'Yes/No or Timer(xx:xx)
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        'Value of timer settings
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                'Internet fax
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The source keeps these resolution flags as strings, and
                            ' ChengeBoolean turns each one into a Boolean, with an empty value
                            ' giving False.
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

            ' The edit flag is mapped last and from the source, so a reused destination entry
            ' takes on the source's state instead of keeping its own.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Returns False for an empty string, and also for Nothing, because VB string comparison treats
    ''' Nothing as equal to "". Otherwise CBool accepts "True" or "False" in any case, or numeric
    ''' text, where "0" gives False and any other number gives True. Any other text throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)

        End If
    End Function
    ''' <summary>
    ''' Unlike CreateCollection, this keeps every source entry whatever its send mode, and it
    ''' converts each one by reflection instead of through ConvertItem.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
        Dim destcollection As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection()

        For Each sourceitem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
            destcollection.Add(Convert(sourceitem))
        Next
        Return destcollection
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        Dim data As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
        ' SetDefault runs before the transfer, so any value the reflection copy writes takes
        ' precedence over it.
        data.SetDefault(True)
        Dim objData As Object = data
        CTransferByReflection.Transfer(source, objData)
        ' EditFlag is set after the transfer, so the mapped value replaces anything the transfer
        ' or SetDefault left in it.
        data.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return data

    End Function
End Class
End Namespace
