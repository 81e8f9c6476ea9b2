' Converts CAbbr address entries from the V71 data objects to the V613 ones. CreateCollection and
' MoveCollection skip entries whose send mode is NotRegistered, as decided by IsEnableSendMode,
' and hand each remaining entry to ConvertItem, which copies the send, fax and refer settings
' field by field. MoveCollection fills existing destination entries flagged Modified or Appended
' rather than adding new ones. The Convert overloads are a separate path that fills
' default-initialised objects through CTransferByReflection.Transfer without the send mode filter.
' Every path translates the edit flag with Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Namespace V71toV613.Address

    Public Class CAbbr

#Region "Method - Coolection New Data Create  -"
        ''' <summary>
        ''' Builds a new collection of converted entries in source order; ConvertItem receives
        ''' Nothing and so allocates each one. The result can be shorter than the source, and is
        ''' empty for an empty source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As CAbbrCollection
            Dim destList As New CAbbrCollection
            For Each csource As DataObjectV71.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are left out, so destination positions
                ' need not line up with source positions.
                If IsEnableSendMode(csource) Then
                    destList.Add(ConvertItem(csource, Nothing))
                End If
            Next
            Return destList
        End Function
#End Region

#Region "Movw Changed Address "
        ''' <summary>
        ''' Writes qualifying source entries into existing destination entries and returns the
        ''' number written. It collects the positions from intStartIndex whose flag is Modified or
        ''' Appended, then pairs them in order with source entries flagged Appended, Modified or
        ''' Deleted that also pass IsEnableSendMode. Example: destination positions 3 and 5 flagged;
        ''' source X Appended but NotRegistered, Y Deleted, Z Modified. X is skipped, Y fills 3, Z
        ''' fills 5, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, _
                                              ByRef destList As CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim changedId As Integer() = Nothing
            Dim intCount As Integer = 0
            Dim intMovedCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Grows the array one slot per match; it stays Nothing when
                                ' nothing matches, and the count check below then skips the source
                                ' walk.
                                ReDim Preserve changedId(intCount)
                                changedId(intCount) = i
                                intCount = intCount + 1
                            Case Else
                        End Select
                    Next
                    If intCount > 0 Then
                        Dim csource As DataObjectV71.Device.Address.CAbbr
                        For Each csource In sourceList
                            Select Case csource.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The send mode check sits inside the flag match, so a skipped
                                    ' entry does not use up a destination position.
                                    If IsEnableSendMode(csource) Then
                                        ' Qualifying source entries beyond the collected indexes are
                                        ' not moved. Passing the existing entry makes
                                        ' ConvertItem fill it rather than create a new one.
                                        If intMovedCount >= intCount Then Exit For
                                        ConvertItem(csource, .Item(changedId(intMovedCount)))
                                        intMovedCount = intMovedCount + 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Counts only entries actually written, so it can be less than the number of flagged
            ' destination positions.
            Return intMovedCount
        End Function
#End Region

#Region "Function - Is Enable Send Mode -"
        ''' <summary>
        ''' True for any send mode other than NotRegistered, as reported by the entry's
        ''' WhatIsMySendMode; both collection builders use it to drop unregistered entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region

#Region "Method - Convert Item -"

        ''' <summary>
        ''' Copies one entry into dest, allocating it when dest is Nothing; since dest is ByRef, the
        ''' caller's variable then points at the new object. The nested blocks under
        ''' SendConfiguration and FaxConfiguration are assigned into rather than created, so this
        ''' relies on dest supplying them, and every nested source block read here must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.Address.CAbbr
            End If
            With dest
                ' AbbrNo
                .AbbrNo = source.AbbrNo

                ' Name
                .Name = source.Name

                ' SearchKey
                .SearchKey = source.SearchKey

                ' IsWellUse
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object each time, fixed to "Level" with group
                ' "0"; only the possible level comes from the source.
                .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence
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

                    ' Every send mode's block is copied whatever SendMode holds, so settings for
                    ' inactive modes carry over too.
                    With .AddressInfo
                        'SendMode 
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' AddressInfo - EmailMode 
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' AddressInfo - FtpServerMode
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

                        ' AddressInfo - SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' AddressInfo - BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' AddressInfo - FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' AddressInfo - IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' AddressInfo - SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' AddressInfo - IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' AddressInfo - WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' The address info keeps its own AbbrNo and GroupAbbrNo, copied separately
                        ' from the entry-level AbbrNo set earlier.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    ' NetworkFaxMode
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

                    ' FaxSendMode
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

                    ' IFaxMode
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source holds these resolutions as strings, which
                                ' ChengeBoolean turns into Booleans; an empty string reads as
                                ' False.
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

                ' EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returned as well as written through the ByRef parameter, so callers may use either.
            Return dest

        End Function

        ''' <summary>
        ''' Returns False for an empty string, and for Nothing, since VB compares Nothing equal to
        ''' the empty string. Other text goes through VB's string-to-Boolean conversion: "True" or
        ''' "false" convert directly, a numeric string gives True unless it is zero, and anything
        ''' else throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function

#End Region

#Region "Method - Convert List -"

        ''' <summary>
        ''' Converts every source entry through the single-item Convert with no send mode filter, so
        ''' the result always has the same count as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As CAbbrCollection

            Dim destList As New CAbbrCollection

            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Creates a new entry, resets it with SetDefault(True), then passes source and dest to
        ''' CTransferByReflection.Transfer; the defaults must come first so they do not overwrite
        ''' what Transfer writes.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

            Dim dest As New DataObjectV613.Device.Address.CAbbr

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' Set after Transfer, so the entry ends up with the translated flag whatever Transfer
            ' wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
