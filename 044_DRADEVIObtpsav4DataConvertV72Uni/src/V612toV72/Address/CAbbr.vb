' Converts V612 abbreviated-address entries into V72 entries for sending to a device, by two
' separate routes. CreateCollection and MoveCollection filter source entries through
' IsEnableSendMode and copy fields one by one with ConvertItem. ConvertItem either fills a newly
' created object or overwrites an existing destination entry. Convert instead starts from a
' defaulted V72 object and copies members by reflection. Both routes map the edit flag through
' Common.CCommon.GetEditFlag. MoveCollection expects destList to already hold entries flagged
' Appended or Modified, and fills those slots in order.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports CDataV612Send = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports CDataV72Send = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports CEnumDefineV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V612toV72.Address
    ''' <summary>
    ''' Holds no state; every member is Shared, so calls can be made in any order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        '''     Create AbbrCollection to send device
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As  _
                                          CDataV612Send.CAbbrCollection) As CDataV72Send.CAbbrCollection
            ' The result keeps source order and skips entries whose send mode is rejected, so an
            ' empty source, or one where every mode is rejected, gives an empty list.
            Dim destList As New CDataV72Send.CAbbrCollection()

            For Each source As CDataV612Send.CAbbr In sourceList
                If (IsEnableSendMode(source)) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 object; since the
                    ' argument is a literal, nothing is written back and only the return value is
                    ' used.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        '''     Move data from sendAddressInfo to deviceAddressInfo from Start Index
        ''' </summary>
        ''' <returns>Index</returns>
        Public Shared Function MoveCollection(sourceList As CDataV612Send.CAbbrCollection, _
                                              ByRef destList As  CDataV72Send.CAbbrCollection, _
                                              intStartIndex As  Integer) As Integer
            ' Collects the destList indexes that may receive data, growing the array by one
            ' element per match with ReDim Preserve.
            Dim intArrInt As Integer() = Nothing
            Dim intCount As Integer = 0
            Dim intCurrentIndex As Integer = 0
            Dim i As Integer
            ' Nothing is moved and 0 is returned when intStartIndex is not below Count, which
            ' includes an empty destination list.
            If (intStartIndex < destList.Count) Then
                For i = intStartIndex  To destList.Count - 1
                    Select Case (destList(i).EditFlag)
                        ' Only Appended or Modified slots are targets. For example, with
                        ' intStartIndex 2 and flags at indexes 2 to 5 of Registered, Appended,
                        ' Modified and Appended, intArrInt becomes {3, 4, 5} and intCount is 3.
                        Case CEnumDefineV72.EEditFlag.Appended, CEnumDefineV72.EEditFlag.Modified
                            ReDim Preserve intArrInt(intCount)
                            intArrInt(intCount) = i
                            intCount += 1
                    End Select
                Next

                'move data
                If (intCount > 0) Then
                    For Each source As CDataV612Send.CAbbr In sourceList
                        Select Case (source.EditFlag)
                            ' A source entry qualifies only if its V612 edit flag is Appended,
                            ' Modified or Registered and its send mode passes IsEnableSendMode;
                            ' other entries do not use up a slot.
                            Case CEnumDefine.EEditFlag.Appended, _
                                 CEnumDefine.EEditFlag.Modified, _
                                 CEnumDefine.EEditFlag.Registered
                                If (IsEnableSendMode(source)) Then
                                    ' The check sits after the send-mode test, so the loop stops
                                    ' only once a qualifying entry finds every slot already
                                    ' filled; further source entries are ignored.
                                    If intCurrentIndex >= intCount Then Exit For
                                    ' Because the target is not Nothing, ConvertItem overwrites
                                    ' that existing destination object field by field, and its
                                    ' return value is not needed.
                                    ConvertItem(source, destList(intArrInt(intCurrentIndex)))
                                    intCurrentIndex += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Returns how many slots were filled. This is at most intCount and is smaller when
            ' qualifying source entries run out. With the three slots above and two qualifying
            ' entries, it returns 2 and slot 5 keeps its earlier content.
            Return intCurrentIndex
        End Function

        ''' <summary>
        '''     Check to whether The send mode to Off is enable send to device
        ''' </summary>
        ''' <param name="source">Abbreviating Information</param>
        ''' <returns>True if enable send to device are exist , otherwise return false </returns>
        Private Shared Function IsEnableSendMode(source As CDataV612Send.CAbbr) As Boolean
            Select (source.WhatIsMySendMode())
                ' Entries in IP address fax, Ifax or NotRegistered mode are excluded from sending;
                ' every other mode, including any mode not listed here, is accepted.
                Case CEnumDefine.SendModeType.IPAddressFax, _
                     CEnumDefine.SendModeType.Ifax, _
                     CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        '''     Convert the Collection from old version to latest
        ''' </summary>
        ''' <param name="sourceList">sourceList of old version type</param>
        ''' <returns>destList of latest version type</returns>
        Public Shared Function Convert(sourceList As CDataV612Send.CAbbrCollection) As CDataV72Send.CAbbrCollection
            Dim destList As New CDataV72Send.CAbbrCollection()
            For Each source As CDataV612Send.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        '''     Convert the abbreviation information from old version to latest version
        ''' </summary>
        ''' <param name="source">abbreviation information of old version type</param>
        ''' <returns>abbreviation information of latest version type</returns>
        Public Shared Function Convert(source As CDataV612Send.CAbbr) As CDataV72Send.CAbbr
            ' Defaults are set before the reflective transfer, so members the transfer does not
            ' set keep their default values.
            Dim dest As New CDataV72Send.CAbbr()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer, so the mapped V72 flag replaces anything the reflection
            ' step wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

        ''' <summary>
        '''     Convert data from V612 to V72
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As CDataV612Send.CAbbr, ByRef dest As CDataV72Send.CAbbr) As CDataV72Send.CAbbr
            ' A new object is created only when the caller passes none. Unlike Convert, no
            ' SetDefault call is made, and on an existing object only the members assigned below
            ' change.
            If dest Is Nothing Then
                dest = New CDataV72Send.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a fresh object. It is fixed to level-based
                ' use with group number "0", and only the possible level comes from the source.
                .ReferLicence = New CDataV72Send.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Nested members such as SendConfiguration are written in place, not created, so
                ' they must already exist on dest. The same is true of each source counterpart
                ' read below.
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' S/MIME certificate settings and data are copied across alongside the
                        ' address fields.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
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
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' V612 holds these resolution flags as strings while V72 uses
                            ' Booleans, so each one goes through ChengeBoolean.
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
                ' The V612 edit flag is mapped to its V72 value last, after all field copies.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

		''' <summary>
		''' Converts an empty string, or Nothing (which VB's = treats as equal to ""), to False.
		''' Otherwise it uses CBool, which accepts "True" or "False" in any case, or numeric text
		''' where "0" gives False and "1" gives True. Any other text throws InvalidCastException.
		''' </summary>
		Private Shared Function ChengeBoolean(strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function
    End Class

End Namespace
