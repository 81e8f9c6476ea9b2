' Converts V53 address-book abbreviation entries into V55 entries, either as a fresh collection or
' by writing over existing slots of a V55 collection. CreateCollection and MoveCollection both
' filter source entries through IsEnableSendMode and fill their targets with ConvertItem.
' ConvertItem copies field by field, fixes the reference-licence values and maps the edit flag
' through CCommon.GetEditFlag. MoveCollection reuses only slots already marked Modified or
' Deleted, and it keeps their AbbrNo. The Convert overloads take a separate path: they keep every
' entry, start from V55 defaults and copy by reflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DO_V53_Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DO_V55_Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Namespace V53toV55.Address
    ''' <summary>
    ''' Holds only shared members, so no state is kept between calls; every method works only on the
    ''' objects passed in.
    ''' </summary>
    Public Class CAbbr


#Region "Public Methods"
        ''' <summary>
        ''' Builds a new V55 collection with one freshly created entry for each source entry whose
        ''' send mode passes IsEnableSendMode, in source order. Filtered entries leave no gap, so
        ''' the result can be shorter than the source, and it is empty for an empty source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV55.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create the V55 object, which it then
                    ' returns for Add.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Writes qualifying source entries into dest slots flagged Modified or Deleted at or after
        ''' intStartIndex, pairing the n-th qualifying source entry with the n-th such slot, and
        ''' returns how many slots were written. For example, if indices 1, 3 and 4 are Modified or
        ''' Deleted and intStartIndex is 2, the slots are 3 and 4. If three source entries qualify,
        ''' the first two fill slots 3 and 4, the third is dropped, and 2 is returned. Source
        ''' entries beyond the free slots are never added to dest.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV55.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCnt As Integer = 0
            ' Indices of writable dest slots, in ascending order; it stays Nothing when none is
            ' found, which the intCnt check below guards.
            Dim intIndex() As Integer = Nothing
            ' Counts the slots already written; it is both the next position in intIndex and the
            ' return value.
            Dim intCnter As Integer = 0
            With destList
                ' Nothing is moved, and 0 is returned, unless intStartIndex is at most Count - 1.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1

                        ' The Modified and Deleted cases have empty bodies, so they fall out of
                        ' the Select and record the index; every other flag skips the slot.
                        Select Case .Item(i).EditFlag
                            Case DO_V55_Common.CEnumDefine.EEditFlag.Modified
                            Case DO_V55_Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' Grows the array by one per match and keeps the earlier indices.
                        ReDim Preserve intIndex(intCnt)
                        intIndex(intCnt) = i
                        intCnt = intCnt + 1
                    Next

                    ' With no writable slot the source is not scanned and 0 is returned.
                    If intCnt > 0 Then
                        For Each Address As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                            Select Case Address.EditFlag
                                ' Only source entries flagged Appended, Deleted or Registered are
                                ' candidates; the others are skipped without using a slot.
                                Case DO_V53_Common.CEnumDefine.EEditFlag.Appended, DO_V53_Common.CEnumDefine.EEditFlag.Deleted, DO_V53_Common.CEnumDefine.EEditFlag.Registered
                                    ' The intCnter check stops writing once every recorded slot is
                                    ' used; the loop still runs to the end of the source.
                                    If IsEnableSendMode(Address) AndAlso intCnter < intCnt Then
                                        ' ConvertItem overwrites AbbrNo with the source's number,
                                        ' so the slot's own number is saved here and restored
                                        ' after the call. The slot keeps its number while taking
                                        ' the rest of the source data, including the source's
                                        ' mapped edit flag.
                                        Dim strAbbrNo As String = .Item(intIndex(intCnter)).AbbrNo
                                        ConvertItem(Address, .Item(intIndex(intCnter)))
                                        .Item(intIndex(intCnter)).AbbrNo = strAbbrNo
                                        intCnter = intCnter + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCnter
        End Function
#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Returns False only when the source's send mode is NotRegistered, and True for every
        ''' other mode; both collection builders use it to drop entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DO_V53_Common.CEnumDefine.SendModeType.NotRegistered, DO_V53_Common.CEnumDefine.SendModeType.NotRegistered, DO_V53_Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when it is Nothing; because dest is
        ''' ByRef, a caller's variable that held Nothing also receives the new object. Nested
        ''' settings are written into the sub-objects dest already holds instead of being replaced.
        ''' On a reused dest, any property not listed here keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the one settings object replaced outright. Only
                ' ReferPossibleLevel comes from the source; UseReferLicence is always set to
                ' "Level" and ReferGroupNo to "0", whatever the source or the old dest held.
                .ReferLicence = New DataObjectV55.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' This AbbrNo inside AddressInfo is copied separately from the entry's own
                        ' AbbrNo at the top, and MoveCollection restores only the latter.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                '■ＦＡＸ設定 
                With .FaxConfiguration
                    '----- ☆ファクス機能 -----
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

                    '----- ☆ i-ファクス機能 -----
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V53 resolution flags are strings and the V55 ones are
                                ' Boolean, so each goes through ChengeBoolean, where empty text
                                ' means False.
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

                ' Set last so the entry carries the source's mapped edit state; in MoveCollection
                ' this replaces the slot's Modified or Deleted flag.
                .EditFlag = DataConvertV55.UnityToUnity.V53toV55.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts text to Boolean. An empty string gives False, and so does Nothing, since VB
        ''' compares Nothing equal to "". Otherwise CBool decides: "True" or "1" give True, "False"
        ''' or "0" give False, and text that is neither a Boolean word nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim rtnBoolean As Boolean = False

            If strParam = "" Then
                rtnBoolean = False
            Else
                rtnBoolean = CBool(strParam)
            End If

            Return rtnBoolean
        End Function
#End Region

        ''' <summary>
        ''' Unlike CreateCollection, keeps every source entry whatever its send mode and converts
        ''' each through the reflection-based overload, so the result has exactly the source's count
        ''' and order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV55.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Starts from a V55 entry with SetDefault(True) applied, so properties the reflection
        ''' transfer does not reach keep V55 defaults, then copies matching properties by
        ''' reflection. The edit flag is assigned afterwards, so the GetEditFlag mapping wins over
        ''' whatever the transfer put there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
            Dim dest As New DataObjectV55.Device.Address.CAbbr
            dest.SetDefault(True)
            Dim itemDest As Object = dest
            CTransferByReflection.Transfer(source, itemDest)
            dest.EditFlag = DataConvertV55.UnityToUnity.V53toV55.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
