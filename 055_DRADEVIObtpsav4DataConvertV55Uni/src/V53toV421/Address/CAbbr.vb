' Converts V53 abbreviated-address entries into V421 entries by three routes. CreateCollection
' builds a new V421 collection from the V53 entries that IsEnableSendMode accepts, mapping each
' one field by field through ConvertItem. MoveCollection writes eligible V53 entries over existing
' V421 entries flagged Appended or Modified, starting at a given index, and returns how many it
' overwrote. The Convert overloads copy every entry, with no send-mode filter, by reflection onto
' defaulted V421 objects. Every route finishes each entry by mapping EditFlag through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV421.Address
    Public Class CAbbr
        ''' <summary>
        ''' Source order is kept, and entries skipped by IsEnableSendMode leave no gap. An empty
        ''' source gives an empty collection. Passing Nothing as dest makes ConvertItem build a new
        ''' V421 entry for each accepted source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            Dim destCollection As New DataObjectV421.Device.Address.CAbbrCollection

            For Each objAbbr As DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(objAbbr) Then
                    destCollection.Add(ConvertItem(objAbbr, Nothing))
                End If
            Next
            Return destCollection
        End Function

        ''' <summary>
        ''' Returns the number of destination entries overwritten. It returns 0 when intStartIndex
        ''' is at or past destList.Count, because Exit Function leaves the Integer result at its
        ''' default. Example: if destList items 1, 3 and 4 are flagged Appended or Modified and
        ''' intStartIndex is 1, the slots are {1, 3, 4}. The first three eligible source entries
        ''' overwrite items 1, 3 and 4 in that order, and 3 is returned. With only two eligible
        ''' sources, item 4 is left as it was and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV421.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim k As Integer
            ' arrAddress holds destination indexes in ascending order. It stays Nothing when no
            ' slot is found, which is why the copy loop runs only when k > 0.
            Dim arrAddress As Integer()
            arrAddress = Nothing
            k = 0
            Dim j As Integer = 0
            With destList

                'Check destList
                If intStartIndex >= .Count Then
                    Exit Function
                End If

                ' Only items from intStartIndex to the end are scanned, so items before it are
                ' never touched.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per slot found and
                            ' keeps the indexes already stored.
                            ReDim Preserve arrAddress(k)
                            arrAddress(k) = i
                            k = k + 1
                    End Select
                Next

                If k > 0 Then
                    For Each objAbbr As DataObjectV53.Device.Address.CAbbr In sourceList

                        ' Each source entry flagged None, Add or Update that passes
                        ' IsEnableSendMode takes the next slot in order. Entries with other flags
                        ' or skipped send modes take none. Such entries beyond the k slots are
                        ' not copied.
                        Select Case objAbbr.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' This check runs before IsEnableSendMode, so once every slot is
                                ' filled the loop stops at the next entry with a matching flag,
                                ' whatever its send mode.
                                If j >= k Then Exit For
                                If IsEnableSendMode(objAbbr) Then
                                    ' dest is not Nothing here, so ConvertItem writes into the
                                    ' existing destination entry instead of creating one, and the
                                    ' entry keeps its place in destList.
                                    ConvertItem(objAbbr, .Item(arrAddress(j)))
                                    j += 1
                                End If
                        End Select
                    Next
                End If
            End With

            ' j is both the next slot to fill and the count returned, so it never exceeds k.
            Return j
        End Function
        ''' <summary>
        ''' NotRegistered, SipFax and WebDAV entries are rejected and any other send mode is
        ''' accepted. Only CreateCollection and MoveCollection apply this filter; the Convert
        ''' overloads do not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.SipFax,
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDAV
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' When dest is Nothing, a new V421 entry is created and, because dest is ByRef, also
        ''' assigned back to the caller's variable; the same object is returned. Otherwise dest is
        ''' overwritten in place. Every source sub-object read here must be non-Nothing. The nested
        ''' objects of dest other than ReferLicence are used as they are, not recreated.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.Address.CAbbr()
            End If

            '--- CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '--- CAbbr.ReferLicence
                .ReferLicence = New DataObjectV421.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup

                    '--- CAbbr.SendConfiguration.NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '--- CAbbr.SendConfiguration.EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo

                        ' Every address block below is copied whatever SendMode says, so blocks
                        ' the mode does not use still carry their source values.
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
                        ' The S/MIME setting fields and SmimeData are copied as they are,
                        ' including the certificate size and data.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With


                '--- CAbbr.FaxConfiguration
                With .FaxConfiguration

                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' Line is copied first, and the check below may then override the
                            ' copied value.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Sources on Line3 or Line4 get "None" written to CommLine, which turns
                            ' Auto on and sets Line to "None". Line must not be Nothing here, or
                            ' Equals throws.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                                ' The resolution flags are strings in V53 and Booleans in V421, so
                                ' each one passes through ChengeBoolean; an empty source string
                                ' becomes False.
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
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB's string = treats Nothing
        ''' as empty. Any other value goes through the VB conversion: "True" or "False" in any
        ''' letter case, or a numeric string where 0 gives False and any other number gives True.
        ''' Any other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, every entry is included regardless of send mode. Each one goes
        ''' through the reflection-based Convert below, and order is kept.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            Dim destList = New DataObjectV421.Device.Address.CAbbrCollection()

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' SetDefault(True) runs before the transfer, so any member the transfer does not fill
        ''' keeps its V421 default. EditFlag is assigned after the transfer, so the GetEditFlag
        ''' mapping is its final value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr
            Dim dest As New DataObjectV421.Device.Address.CAbbr()
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
