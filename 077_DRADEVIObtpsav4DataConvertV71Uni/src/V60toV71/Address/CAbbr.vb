' Converts version 6.0 address-book abbreviation entries into version 7.1 entries, either by
' building new objects or by overwriting existing slots of a version 7.1 collection.
' CreateCollection and MoveCollection both use IsEnableSendMode to drop entries whose send mode is
' NotRegistered. Both hand the field copying to ConvertItem, which copies field by field, rebuilds
' the licence reference and turns the resolution strings into Booleans through ChengeBoolean.
' Convert is a separate path: it defaults a new object, copies through
' CTransferByReflection.Transfer and applies no send-mode filter. Every path sets the result's
' edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V60toV71.Common
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V60toV71.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a new collection with one converted entry for each source entry whose send mode is
    ''' enabled. Skipped entries leave no gap, so source and result indexes differ after the first
    ''' skip. Each entry comes from ConvertItem called with Nothing, so it is a freshly constructed
    ''' object and gets no SetDefault call.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection
        Dim destList As New V71.Device.Address.CAbbrCollection

		For Each Item As V60.Device.Address.CAbbr In sourceList
			If IsEnableSendMode(Item) Then
				destList.Add(ConvertItem(Item, Nothing))
			End If
		Next

		Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place rather than adding new ones. Destination
    ''' slots from intStartIndex onward whose flag is Registered or Modified are collected in order.
    ''' Eligible source entries (flag Appended, Modified or Registered, and an enabled send mode)
    ''' are then written into those slots one by one, and the number written is returned. Example:
    ''' with intStartIndex 2 and flags Registered, Deleted, Modified at indexes 2 to 4, the slots
    ''' are 2 and 4. If there are three eligible sources, the first two are written, the third ends
    ''' the loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V60.Device.Address.CAbbrCollection, ByRef destList As V71.Device.Address.CAbbrCollection, _
                                     ByVal intStartIndex As Integer) As Integer
        ' The array grows by one with ReDim Preserve for each matching slot, so it stays Nothing
        ' when no slot matches. The intListIdx check below keeps it from being read in that case.
        Dim intListIndexes() As Integer = Nothing
        Dim intListIdx As Integer = 0
        Dim intListIndex As Integer = 0


        ' This is an alias of destList; entries are replaced through it. Setting it to Nothing at
        ' the end only drops this local reference and leaves the caller's collection intact.
        Dim refDestList As V71.Device.Address.CAbbrCollection

        refDestList = destList
        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < refDestList.Count Then
            For intLoop As Integer = intStartIndex To refDestList.Count - 1
                ' The flag is compared as an Integer against the version 7.1 Registered and
                ' Modified values, so only those two values select a slot.
                Select Case CInt(refDestList(intLoop).EditFlag)
                    Case V71.Device.Common.CEnumDefine.EEditFlag.Registered, V71.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intListIndexes(intListIdx)
                        intListIndexes(intListIdx) = intLoop
                        intListIdx += 1
                End Select
            Next


            ' コンバート可能な物があった場合だけコンバートしに行く
            If intListIdx > 0 Then
                Dim refSource As V60.Device.Address.CAbbr = Nothing
                Dim refDest As V71.Device.Address.CAbbr
                For Each Item As V60.Device.Address.CAbbr In sourceList
                    Select Case CInt(Item.EditFlag)
                        Case V60.Device.Common.CEnumDefine.EEditFlag.Appended, V60.Device.Common.CEnumDefine.EEditFlag.Modified, V60.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Source entries passing both the flag and the send mode checks are
                            ' moved only while collected slots remain.
                            If IsEnableSendMode(Item) Then
                                refSource = Item
                                ' Once every collected slot is filled, the walk stops and later
                                ' eligible sources are left unconverted. The returned count then
                                ' equals intListIdx.
                                If intListIndex >= intListIdx Then Exit For
                                refDest = refDestList.Item(intListIndexes(intListIndex))
                                ' The existing destination entry is passed in, so ConvertItem
                                ' updates that object instead of creating a new one. Fields that
                                ' ConvertItem does not assign keep their previous values.
                                CAbbr.ConvertItem(refSource, refDest)
                                ' Writing the entry back keeps the slot correct even if
                                ' ConvertItem replaced the reference through its ByRef parameter.
                                refDestList.Item(intListIndexes(intListIndex)) = refDest
                                intListIndex += 1
                            End If
                    End Select
                Next
            End If
        End If

        refDestList = Nothing

        ' This is the number of source entries written, from 0 up to the number of collected
        ' slots.
        Return intListIndex
    End Function

	''' <summary>
	''' Returns False only for the NotRegistered send mode. Every other value, including values not
	''' named in the enum, counts as sendable.
	''' </summary>
	Private Shared Function IsEnableSendMode(ByVal source As V60.Device.Address.CAbbr) As Boolean
		Select Case source.WhatIsMySendMode
			Case V60.Device.Common.CEnumDefine.SendModeType.NotRegistered, V60.Device.Common.CEnumDefine.SendModeType.NotRegistered, V60.Device.Common.CEnumDefine.SendModeType.NotRegistered
				Return False
			Case Else
				Return True
		End Select
	End Function

    ''' <summary>
    ''' Copies a version 6.0 entry onto dest, creating dest first when it is Nothing, and returns
    ''' the instance that the ByRef dest now holds. Fields not assigned here keep whatever dest
    ''' already had. A newly created dest gets no SetDefault call.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V60.Device.Address.CAbbr, ByRef dest As V71.Device.Address.CAbbr) As V71.Device.Address.CAbbr
        If dest Is Nothing Then dest = New V71.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' The licence reference is always rebuilt rather than copied: the use mode is fixed to
            ' "Level", the group number to "0", and only the possible level comes from the source.
            .ReferLicence = New V71.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' These nested With blocks write into sub-objects that dest already holds, so each of
            ' them must exist on dest before this method runs.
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The S/MIME settings are copied member by member into dest's existing
                    ' SmimeSetting object, while SmimeData is assigned as a single value.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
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

                With .IfaxMode

                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The version 6.0 resolution capabilities are passed to ChengeBoolean
                            ' as strings, and the version 7.1 targets are Booleans.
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

            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because Visual Basic string comparison
    ''' treats it as empty. Anything else goes through CBool, so "True", "False" and numeric text
    ''' convert ("0" gives False, "1" gives True). Any other text raises an InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this keeps every source entry in the same order, whatever its send
    ''' mode.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CAbbrCollection) As V71.Device.Address.CAbbrCollection
        Dim destList As V71.Device.Address.CAbbrCollection = New V71.Device.Address.CAbbrCollection

        For Each data As V60.Device.Address.CAbbr In sourceList
            destList.Add(Convert(data))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As V60.Device.Address.CAbbr) As V71.Device.Address.CAbbr
        Dim dest As V71.Device.Address.CAbbr = New V71.Device.Address.CAbbr

        ' SetDefault runs before the transfer, so destination fields that Transfer does not write
        ' keep their version 7.1 defaults. The edit flag is reassigned afterwards, so the mapped
        ' value is the one that stays.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
