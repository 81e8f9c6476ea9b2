' Converts address-book abbreviation entries from V71 data objects into V422 ones.
' CreateCollection and MoveCollection drop entries whose send mode IsEnableSendMode rejects and
' map the rest through ConvertItem, which copies each section field by field and overrides a few
' values. MoveCollection writes into existing destination slots chosen by their edit flag. The
' Convert overloads take a separate route: each item starts from defaults and goes through
' CTransferByReflection, with no send-mode filter. Every path sets the edit flag through
' Common.CCommon.GetEditFlag.
Imports _myNs = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV422.Address

Namespace V71toV422.Address
    ''' <summary>
    ''' Convert object from CAbbr (version 69) to CAbbr
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' The result can be shorter than sourceList, because entries rejected by IsEnableSendMode
        ''' are left out.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV422.Device.Address.CAbbrCollection()
            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intCurrentDeviceCount is the next free position in ns and the return value. ns holds
            ' the destination indices that may be overwritten.
            Dim intCurrentDeviceCount As Integer = 0
            Dim idx As Integer = 0
            Dim ns As Integer() = Nothing

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Only Appended or Registered destination entries become targets here; unlike the
                ' user conversion, Modified ones are not. For example, dest flags [Registered,
                ' Modified, Appended] with intStartIndex 0 give ns = [0, 2].
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve ns(idx)
                            ns(idx) = i
                            idx = idx + 1
                    End Select
                Next

                If idx > 0 Then

                    For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                        '0 : None
                        '1 : Create
                        '2 : Edit
                        '3 : Delete
                        Select Case source.EditFlag
                            ' Source entries flagged Edit are skipped, and Delete entries are
                            ' moved like None and Create ones. Each accepted entry takes the next
                            ' free slot in ns; once all idx slots are filled, the rest are not
                            ' moved.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' An entry rejected by its send mode is skipped without using up a
                                ' slot, so the next accepted entry takes that slot.
                                If IsEnableSendMode(source) Then
                                    With destList
                                        ' The check comes before the conversion, so no destination
                                        ' item outside ns is ever touched.
                                        If intCurrentDeviceCount >= idx Then Exit For
                                        ' The existing destination object is handed to
                                        ' ConvertItem, which fills its fields in place.
                                        Dim result As DataObjectV422.Device.Address.CAbbr = DirectCast(.Item(ns(intCurrentDeviceCount)), DataObjectV422.Device.Address.CAbbr)
                                        ConvertItem(source, result)
                                        ' Stores the result back in its slot. ConvertItem takes it
                                        ' ByRef and would replace it only if the slot held
                                        ' Nothing.
                                        .Item(ns(intCurrentDeviceCount)) = result
                                    End With
                                    intCurrentDeviceCount = intCurrentDeviceCount + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Counts the source entries written, at most idx; returns 0 when no destination entry
            ' at or after intStartIndex qualifies.
            Return intCurrentDeviceCount
        End Function
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean
            ' Box and NotRegistered send modes reject the entry; every other mode accepts it.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box, DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function
        ''' <summary>
        ''' dest is ByRef and created when Nothing. source and every section read below must be
        ''' non-Nothing, because none of them are checked.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
            If dest Is Nothing Then dest = New DataObjectV422.Device.Address.CAbbr()
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always rebuilt. Its usage is fixed to "Level" and its group to
                ' "0", and only the possible level comes from the source.
                .ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '0 : Destination
                '1 : Group Master
                '2 : None
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    .NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                    .EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        ''0 : Group
                        ''1 : Email
                        ''2 : Smb
                        ''3 : Ftp
                        ''4 : Box
                        ''5 : Fax
                        ''6 : Ifax
                        ''7 : SipFax
                        ''20 : IP Address Fax
                        ''8 : Xmf Original
                        ''9 : Xmf Secure
                        ''10 : Xps Original
                        ''11 : Xps Secure
                        ''12 : Pdf Searchable
                        ''13 : Slink
                        ''14 : WebDav
                        ''15 : Xps User Box
                        ''16 : Web Access
                        ''17 : PWG
                        ''18 : W2D
                        ''19 : L2H
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo()

                        .FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                        .SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        .BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        .WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                '' FaxConfiguration
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '' FaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '' CommondLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ''true-5: change default value
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '' InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '' faxSendMode 
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        '' bulid IdSend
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
                    ''IFaxMode
                    With .IfaxMode
                        '' ifaxConfiguration.ifaxCapability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ''resonlutionCapability
                            With .ResolutionCapability
                                ' The source resolution values are strings and the destination
                                ' ones are Booleans, so each goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            ''paperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ''compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With

                    End With

                End With

                ' Set last, after all fields, from the mapping in Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False; anything else goes through CBool. For example, "True"
            ' or "1" give True, "0" gives False, and text that is neither Boolean nor numeric
            ' makes CBool throw InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        '
        ' FUNCTION	:	Create a collection of CAbbr
        '				Converting properties of CAbbr (version 69) to CAbbr
        '
        ' PARAM	LIST:		
        '				sourceList				-	(input) source of collection (version 69)			
        '	
        ' RETURN VALUE:	
        '						destList				-   Target of collection (version 422)
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, including those with Box
            ' or NotRegistered send modes.
            Dim destList As New DataObjectV422.Device.Address.CAbbrCollection()
            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        '
        ' FUNCTION	:	Create a CAbbr
        '				Converting properties of CAbbr (version 69) to CAbbr
        '
        ' PARAM	LIST:		
        '				source				-	(input) Source (version 69)			
        '
        ' RETURN VALUE:	
        '				dest				-   Target (version 422)
        Public Overloads Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
            Dim dest As New DataObjectV422.Device.Address.CAbbr()
            ' Defaults are applied first, so the transfer below writes over them.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after the transfer, so the mapped flag replaces whatever value the transfer
            ' wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class


End Namespace
