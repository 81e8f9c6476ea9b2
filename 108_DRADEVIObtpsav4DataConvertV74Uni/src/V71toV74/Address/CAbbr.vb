' Converts V71 address abbreviation entries to V74 by two routes. CreateCollection and
' MoveCollection use the member-by-member ConvertItem and leave out entries that IsEnableSendMode
' rejects. CreateCollection builds a new list, while MoveCollection writes into the Appended or
' Modified entries of an existing destination list from a start index on. The two Convert
' overloads instead apply defaults, hand each entry to CTransferByReflection.Transfer and map the
' edit flag, with no send-mode filtering. ConvertItem turns string resolution flags into Booleans
' through ChengeBoolean and fixes the reference licence except for its level.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports abbrV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports CommonV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports CommonV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports abbrV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports Address2V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V71toV74.Common.CCommon

Namespace V71toV74.Address
    ''' <summary>
    ''' Class change CAbbr from V71 to V74 format.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' Create the CAbbrCollection list which copy data of CAbbr from the sorcelist (V71 information).
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                ByVal sourceList As CAbbrCollection _
                ) As abbrV74.CAbbrCollection

            ' Builds a new V74 list from the V71 entries in source order and drops entries that
            ' IsEnableSendMode rejects. The source EditFlag plays no part in the selection. An
            ' empty source gives an empty list. Every result object is newly created because
            ' ConvertItem gets Nothing as the destination.
            Dim sourceItem As abbrV71.CAbbr
            Dim destList As New abbrV74.CAbbrCollection

            For Each sourceItem In sourceList

                'skip abbr whose sendmode is in-list, in-lineup or domain access
                If Not IsEnableSendMode(sourceItem) Then
                    Continue For
                End If

                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

#End Region

        ''' <summary>
        ''' Returns how many destination entries were overwritten with converted V71 data. The slots
        ''' are the entries from intStartIndex to the end whose EditFlag is Appended or Modified.
        ''' The objects there are updated in place, and the list itself is neither reassigned nor
        ''' resized.
        ''' </summary>
        Public Shared Function MoveCollection( _
                ByVal sourceList As CAbbrCollection, _
                ByRef destList As abbrV74.CAbbrCollection, _
                ByVal intStartIndex As Integer _
                ) As Integer
            ' Holds the slot indexes in ascending order. intPickCount is its length, and
            ' intPosCount is the number of slots filled so far.
            Dim intChangedDataIndexList() As Integer = Nothing
            Dim intPickCount As Integer = 0
            Dim intPosCount As Integer = 0
            Dim intLoop As Integer
            Dim sourceItem As abbrV71.CAbbr

            'get changed data index of destList
            With destList
                'return count
                If intStartIndex > (.Count - 1) Then
                    ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                    Return 0
                End If
                ' First pass over the destination. For example, with four entries, start 1 and
                ' flags Registered, Modified, Appended and Modified for items 0 to 3, the slots
                ' are items 1, 2 and 3.
                For intLoop = intStartIndex To (.Count - 1)
                    Select Case .Item(intLoop).EditFlag
                        Case CommonV74.CEnumDefine.EEditFlag.Appended, CommonV74.CEnumDefine.EEditFlag.Modified
                            'Add index
                            ReDim Preserve intChangedDataIndexList(intPickCount)
                            ' The array grows by one element per slot and keeps earlier indexes,
                            ' so it holds exactly intPickCount entries.
                            intChangedDataIndexList(intPickCount) = intLoop
                            intPickCount = intPickCount + 1
                    End Select
                Next
                ' With no usable slot nothing is converted, and intPosCount, still 0, is returned.
                If intPickCount <= 0 Then
                    Return intPosCount
                End If
            End With


            ' Second pass: walks the whole source list from its first entry, because intStartIndex
            ' limits only which destination entries serve as slots.
            For Each sourceItem In sourceList
                Select Case sourceItem.EditFlag
                    ' Only sources flagged Registered, Appended or Modified take part, and
                    ' send-mode rejects are skipped without using a slot. For example, take slots
                    ' 0 and 3 and three sources: Modified, Registered with a rejected send mode,
                    ' and Appended. The first goes to item 0, the second is skipped, the third
                    ' goes to item 3, and 2 is returned.
                    Case CommonV71.CEnumDefine.EEditFlag.Registered, CommonV71.CEnumDefine.EEditFlag.Appended, CommonV71.CEnumDefine.EEditFlag.Modified
                        If Not IsEnableSendMode(sourceItem) Then
                            Continue For
                        End If
                        ' Each qualifying source entry takes the next changed slot. The slot
                        ' object is overwritten in place, including its EditFlag, which becomes
                        ' the mapped source flag. Qualifying items beyond the last slot are not
                        ' converted.
                        If intPosCount >= intPickCount Then Exit For
                        ConvertItem(sourceItem, destList.Item(intChangedDataIndexList(intPosCount)))
                        intPosCount = intPosCount + 1
                End Select

            Next

            ' The result is at most the slot count and at most the number of qualifying source
            ' entries.
            Return intPosCount

        End Function

        'abbr whose sendmode is in-list, in-lineup or domain access is not converted
        Private Shared Function IsEnableSendMode( _
                        ByVal source As abbrV71.CAbbr) As Boolean
            ' Entries for which this returns False are left out by both CreateCollection and
            ' MoveCollection. The Convert overloads do not call it.
            Select Case source.WhatIsMySendMode
                Case CommonV71.CEnumDefine.SendModeType.NotRegistered, CommonV71.CEnumDefine.SendModeType.NotRegistered, _
                        CommonV71.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

#Region "ConvertItem"

        ''' <summary>
        ''' Convert one item of CAbbr from the souce to the dest (V71 to v72).
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                            ByVal source As abbrV71.CAbbr, _
                            ByRef dest As abbrV74.CAbbr _
                            ) As abbrV74.CAbbr
#Region "Set Default"
            ' Because dest is ByRef, a Nothing dest is replaced by a new object that the caller's
            ' variable then refers to. An existing dest, as MoveCollection passes, is filled in
            ' place.
            If dest Is Nothing Then
                dest = New abbrV74.CAbbr
            End If
#End Region
            ' Unlike Convert, this makes no SetDefault call. Members not written below keep
            ' whatever a new object or the existing slot already holds. Nested parts written into,
            ' such as SendConfiguration and FaxConfiguration, are the ones dest already has.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'Refer License
                .ReferLicence = New Address2V74.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                'Sending configuration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    'Notification mode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    'Email
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    'Target type
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    'Address mode
                    With .AddressInfo
                        ' The per-mode address settings below are copied whatever SendMode is, so
                        ' a V74 entry keeps the FTP, SMB, fax and other details of modes it does
                        ' not use.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        'FTP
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
                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'TO FAX
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        'To iFax
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        'SipFax
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        'To IPFax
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
                        'GroupAbbr & Abbr
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'smime
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    'Network Fax Setting
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'Fax Common Setting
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
                    'Fax Send Pattern
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' The send timer's enable flag, hour and minute are copied as they are,
                        ' with no range check.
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
                    'I-Fax Transmiiton
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability


                                ' The V71 resolution flags are strings and become Booleans here,
                                ' so an empty source value gives False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With
                            'Paper Size
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'Compress
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The returned object is the same one dest refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Turns a V71 string flag into a Boolean. An empty string gives False, and so does
        ''' Nothing, which Visual Basic compares equal to "". Otherwise the Visual Basic string
        ''' conversion applies: "True" and "False" in any letter case are accepted, as is numeric
        ''' text, where zero gives False and any other number True. Other text throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            Return CType(strParam, Boolean)

        End Function

#End Region

#Region "ConvertItem(list)"
        ''' <summary>
        ''' Converts every entry in source order through the single-entry Convert. Unlike
        ''' CreateCollection, it leaves out no entry for its send mode. An empty source gives an
        ''' empty list.
        ''' </summary>
        Public Shared Function Convert(sourceList As CAbbrCollection) As abbrV74.CAbbrCollection
            Dim destination As New abbrV74.CAbbrCollection
            For Each Item As abbrV71.CAbbr In sourceList
                destination.Add(Convert(Item))
            Next
            Return destination
        End Function
#End Region

#Region "ConvertItem single"
        Public Shared Function Convert(source As abbrV71.CAbbr) As abbrV74.CAbbr
            Dim destination As New abbrV74.CAbbr
            ' Defaults are applied before the transfer, so members it does not write keep their
            ' defaults. EditFlag is set after it, so the mapped flag is what the new result holds.
            destination.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(destination))
            destination.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return destination
        End Function
#End Region

    End Class
End Namespace
