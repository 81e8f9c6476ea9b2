' Converts address-book abbreviation entries from the V32 data objects to the V31 ones.
' CreateCollection and MoveCollection both filter sources through IsEnableSendMode and copy fields
' through ConvertItem, whose nested With blocks walk the send, fax and Ifax settings.
' CreateCollection builds fresh V31 items. MoveCollection instead writes into existing slots of
' the caller's list whose EditFlag is Modified or Deleted, and each slot keeps its own AbbrNo. The
' Convert pair copies every entry, unfiltered, by reflection onto a defaulted V31 object, and
' every path ends by mapping the edit flag through a GetEditFlag helper.
Option Strict On
Option Explicit On
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V31Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV31.Common
Namespace V32toV31.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V31 list holding only the sources whose send mode passes IsEnableSendMode,
        ''' in source order. Each kept item is a fresh object because ConvertItem is given Nothing,
        ''' and an empty source list gives an empty result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V32Address.CAbbrCollection) As V31Address.CAbbrCollection
            Dim destList As New V31Address.CAbbrCollection()
            Dim source As V32Address.CAbbr
            For Each source In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses slots of destList from intStartIndex onward instead of appending. Each source
        ''' with EditFlag Appended, Modified or Registered and an enabled send mode is written into
        ''' the next slot marked Modified or Deleted, and the number of slots written is returned.
        ''' Example: slots 2, 3 and 4 flagged Modified, Registered and Deleted, with intStartIndex
        ''' 2, give targets {2, 4}; three accepted sources fill slots 2 and 4, the third leaves the
        ''' loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V32Address.CAbbrCollection, ByRef destList As V31Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList EditFlag 2:Change 4:DelAdd

            Dim intCntIndex As Integer ' Attention intStartIndex is [not NO] of AbbrNo.

            ' Holds the destList indices of writable slots in ascending order. It stays
            ' unallocated when none is found, and the intTargetCnt > 0 guard keeps it from being
            ' read in that case.
            Dim aryTargetInfo() As Integer
            Dim intTargetCnt As Integer = 0
            Dim intCount As Integer = 0

            ' Create TargetCollection
            If intStartIndex <= destList.Count - 1 Then
                For intCntIndex = intStartIndex To destList.Count - 1
                    Select Case destList(intCntIndex).EditFlag
                        Case V31Common.CEnumDefine.EEditFlag.Modified, V31Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one element per match and keeps the indices found
                            ' earlier.
                            ReDim Preserve aryTargetInfo(intTargetCnt)
                            aryTargetInfo(intTargetCnt) = intCntIndex
                            intTargetCnt += 1
                    End Select
                Next
            End If

            Dim source As V32Address.CAbbr
            If intTargetCnt > 0 Then
                For Each source In sourceList
                    With source
                        ' Sources with any other EditFlag are skipped and use up no slot.
                        Select Case .EditFlag
                            Case V32Common.CEnumDefine.EEditFlag.Appended, V32Common.CEnumDefine.EEditFlag.Modified, V32Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) Then
                                    ' The slot's EditFlag was already read, so it is not Nothing,
                                    ' and ConvertItem writes into that object. Accepted sources
                                    ' beyond intTargetCnt are not copied.
                                    If intCount >= intTargetCnt Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and put back after the
                                    ' copy. The slot keeps its number but takes every other field,
                                    ' including the source's mapped EditFlag.
                                    Dim strAbbrNo As String = destList(aryTargetInfo(intCount)).AbbrNo
                                    ConvertItem(source, destList(aryTargetInfo(intCount)))
                                    destList(aryTargetInfo(intCount)).AbbrNo = strAbbrNo
                                    intCount += 1
                                End If
                        End Select
                    End With
                Next
            End If

            ' The result is never more than intTargetCnt and never more than the number of
            ' accepted sources.
            Return intCount
        End Function

        ''' <summary>
        ''' Rejects entries whose send mode is NotRegistered or SipFax. Every other mode, including
        ''' values not named in the cases, is accepted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V32Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case _
                    V32Common.CEnumDefine.SendModeType.NotRegistered, V32Common.CEnumDefine.SendModeType.NotRegistered, V32Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case V32Common.CEnumDefine.SendModeType.SipFax
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies the V32 fields into dest, creating dest only when the caller passes Nothing, and
        ''' returns the same object that dest then refers to. Apart from ReferLicence, which is
        ''' replaced by a new object, it writes into the nested setting objects that dest already
        ''' holds and creates none of them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V32Address.CAbbr, ByRef dest As V31Address.CAbbr) As V31Address.CAbbr

            If dest Is Nothing Then
                dest = New V31Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' Only ReferPossibleLevel comes from the source. UseReferLicence and ReferGroupNo
                ' get fixed values whatever the V32 entry held, and any ReferLicence object dest
                ' held before is dropped.
                .ReferLicence = New V31Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With ' EmailMode
                    End With ' NotificationMode
                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With ' EmailInfo
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With ' EmailMode
                        ' FtpServerMode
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
                        ' SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With ' SmbMode
                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With ' BoxMode
                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With ' FaxMode
                        ' IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With ' IfaxMode
                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With ' SipFaxMode
                        ' IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With ' IPAddressFaxMode

                        ' Begin ver1.23
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' End ver1.23

                    End With ' AddressInfo

                End With ' SendConfiguration

                ' FaxConfiguration
                With .FaxConfiguration
                    ' NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '   FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        ' CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With ' CommLine
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With ' InOutSide
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With ' FaxCommonMode

                    '   FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            ' TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With ' TimeAccessValue
                        End With ' Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With ' FaxSendMode

                    '   IfaxMode
                    With .IfaxMode
                        ' Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' ResolutionCapability
                            With .ResolutionCapability
                                ' The V32 resolution flags are strings while the V31 ones are
                                ' Boolean, so each one passes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With ' ResolutionCapability
                            ' PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With ' PaperCapability
                            ' Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With ' Compression
                        End With ' Capability
                    End With ' IfaxMode

                End With ' FaxConfiguration
                ' Maps the V32 edit flag through the GetEditFlag of the DataConvertV32 V32toV31
                ' Common namespace, named in full here, whereas Convert uses the CCommon imported
                ' into this file.
                .EditFlag = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns a V32 string flag into a Boolean. An empty string gives False, and so does
        ''' Nothing, because VB string equality treats it as empty. Other text goes to CBool, so
        ''' "True", "False" and numbers convert ("0" gives False, "1" gives True), and any other
        ''' text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function


        ''' <summary>
        ''' Unlike CreateCollection, converts every source whatever its send mode, making one new
        ''' item per source in order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V32Address.CAbbrCollection) As V31Address.CAbbrCollection

            Dim source As V32Address.CAbbr
            Dim destList As New V31Address.CAbbrCollection()

            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V32Address.CAbbr) As V31Address.CAbbr
            ' Defaults are applied before the reflection transfer so that transferred values
            ' overwrite them, not the other way round.
            Dim dest As New V31Address.CAbbr()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' The edit flag is set after the transfer, so the mapped value replaces whatever the
            ' reflection copy wrote into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
