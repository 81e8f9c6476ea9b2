' Maps V31 address book entries onto the V32 model. CreateCollection builds a fresh V32 list by
' calling ConvertItem with no destination for each source entry. MoveCollection writes source
' entries into existing destination slots that are awaiting an edit, again through ConvertItem.
' ConvertItem copies the entry's number, name, search key, referral licence, and its send, e-mail,
' FTP, SMB, box, fax and internet fax settings field by field, then translates the edit flag
' through CCommon.GetEditFlag. The private ChengeBoolean turns V31's text resolution flags into
' booleans.
Imports SrcAddress = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DstAddress = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V31toV32.Address
    ''' <summary>
    ''' Converts address book entries from V31 to V32. The newer model takes every send mode,
    ''' so no entry is left out.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Keeps source order and converts each entry whatever its edit flag. An empty source gives
        ''' an empty collection, and a Nothing sourceList makes the For Each throw.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DstAddress.CAbbrCollection
            Dim result As New DstAddress.CAbbrCollection
            For Each source As SrcAddress.CAbbr In sourceList
                ' Passing Nothing makes ConvertItem allocate a new V32 entry, so each result is a
                ' newly created object.
                result.Add(ConvertItem(source, Nothing))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Overwrites, in order, the destination entries flagged Appended or Modified from
        ''' intStartIndex on with the source entries flagged Appended, Modified or Registered, and
        ''' returns how many were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DstAddress.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' intIndex collects the destination positions that may be overwritten, and destIndex
            ' counts them. ret counts the source entries written so far and also serves as the
            ' next position to read from intIndex.
            Dim i As Integer
            Dim intIndex As Integer() = Nothing
            Dim destIndex As Integer = 0
            Dim ret As Integer = 0

            ' A start index at or past the end of destList leaves everything untouched and returns
            ' 0.
            If intStartIndex < destList.Count Then
                For i = intStartIndex To destList.Count - 1
                    ' Only Appended and Modified slots qualify, and the array grows by one with
                    ' ReDim Preserve per match. Example: with intStartIndex 1 and flags Appended,
                    ' Registered, Modified, Appended at indexes 1 to 4, intIndex becomes {1, 3, 4}
                    ' and destIndex is 3.
                    Select Case destList(i).EditFlag()
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intIndex(destIndex)
                            intIndex(destIndex) = i
                            destIndex += 1
                    End Select
                Next

                ' With no qualifying slot intIndex is still Nothing, so the source pass is skipped
                ' and 0 is returned.
                If destIndex > 0 Then
                    For Each source As SrcAddress.CAbbr In sourceList
                        ' Source entries with any other flag, such as Deleted, are passed over
                        ' without using a slot. Continuing the example, sources flagged
                        ' Registered, Deleted, Appended, Modified fill slots 1, 3 and 4, and ret
                        ' ends at 3.
                        Select Case source.EditFlag()
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The check sits before the conversion, so surplus source entries
                                ' stop the loop once each collected slot has been written instead
                                ' of indexing past the end of intIndex.
                                If ret >= destIndex Then Exit For
                                ' The existing destination object is overwritten in place,
                                ' including its EditFlag, which then takes the source's flag. For
                                ' example, an Appended slot filled from a Registered source reads
                                ' Registered afterwards.
                                ConvertItem(source, destList(intIndex(ret)))
                                ret += 1
                        End Select
                    Next
                End If
            End If
            ' ret is at most destIndex, the number of qualifying slots.
            Return ret
        End Function

        ''' <summary>
        ''' When dest is given, its nested objects are written in place rather than replaced, except
        ''' ReferLicence. So SendConfiguration, FaxConfiguration and their children must already
        ''' exist on dest, and each nested source object must be non-Nothing. Returns the object
        ''' dest now refers to.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DstAddress.CAbbr) As DstAddress.CAbbr

            ' Because dest is ByRef, a caller passing a variable that holds Nothing gets the new
            ' entry back in that variable as well as in the return value.
            If dest Is Nothing Then dest = New DstAddress.CAbbr

            With dest


                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' ReferLicence is replaced by a new object on each call, so any licence object the
                ' destination held before is discarded rather than updated.
                .ReferLicence = New DstAddress.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    With .EmailInfo


                        '2014/05/19 タスク #3344 対応


                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' The mode blocks below are copied whatever SendMode holds, so settings of
                        ' modes that are not selected are carried over too.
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

                    End With
                End With

                With .FaxConfiguration
                    ' NetworkFaxMode is reached without its own With block, so it too must already
                    ' exist on dest.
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

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V31 keeps the resolution capabilities as strings while V32 uses
                                ' booleans. ChengeBoolean turns an empty string into False and
                                ' otherwise applies CBool, so "True" gives True.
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

                ' Set last, after all fields are copied. Flag values outside the mapped cases come
                ' back as the V32 enum's zero value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Nothing compares equal to "" in Visual Basic, so both give False. Any other text goes
        ''' through CBool, which throws InvalidCastException when the text is neither a boolean word
        ''' nor a number. It behaves the same as CCommon.ChengeBoolean.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
