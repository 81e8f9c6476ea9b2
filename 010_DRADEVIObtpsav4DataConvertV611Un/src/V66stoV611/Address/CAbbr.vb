' Converts abbreviated-address entries from the V66s data objects into V611 ones, either as a new
' collection or by overwriting slots of an existing V611 collection. CreateCollection and
' MoveCollection pass each source entry through IsEnableSendMode and then ConvertItem, which
' copies fields one by one into the nested objects of the destination. The Convert overloads
' instead start from SetDefault and copy by reflection, with no send-mode filter. Every path ends
' by mapping the source EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Namespace V66stoV611.Address
	Public Class CAbbr
		''' <summary>
		''' Builds a new collection in source order and drops entries whose send mode is
		''' NotRegistered. Passing Nothing as the destination makes ConvertItem allocate a fresh
		''' object for each entry. An empty source yields an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
                If True = IsEnableSendMode(targetItem) Then
                    retList.Add(ConvertItem(targetItem, Nothing))
                End If
            Next

            Return retList

        End Function


		''' <summary>
		''' Writes converted source entries into existing slots of destList instead of appending,
		''' and returns how many slots were filled. The first pass collects, from intStartIndex
		''' onward, the indices of slots flagged Appended or Modified. The second pass walks the
		''' source in order and fills those slots one by one. Example: destList has slots 0 to 4,
		''' intStartIndex is 2, slots 2 and 4 are Appended or Modified, and there are three eligible
		''' sources; the first two go into slots 2 and 4, and the call returns 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            Dim i As Integer
			' Holds the indices of the destination slots that may be overwritten, grown one
			' element at a time. It stays Nothing when no slot qualifies, and the targetCount
			' check keeps it from being read in that case.
			Dim targetNo() As Integer = Nothing
            Dim targetCount As Integer = 0
            ' j counts the slots filled so far and is also the next index into targetNo and the
            ' return value.
            Dim j As Integer = 0

            With destList
                ' When intStartIndex is past the last index, nothing is moved and zero is
                ' returned.
                If intStartIndex <= (.Count - 1) Then

                    For i = intStartIndex To (.Count - 1)
                        ' Only slots flagged Appended or Modified are collected; any other flag
                        ' skips the slot through Continue For.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve keeps the earlier indices while extending the array to
                        ' targetCount + 1 elements.
                        ReDim Preserve targetNo(targetCount)
                        targetNo(targetCount) = i
                        targetCount = targetCount + 1
                    Next

                    ' Without candidate slots, the source is never scanned and 0 is returned.
                    If targetCount > 0 Then
                        For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
                            ' Only source entries flagged Registered or Deleted are considered;
                            ' any other flag falls through the Select and has no effect.
                            Select Case targetItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Each moved entry uses targetNo(j). Eligible source entries
                                    ' beyond targetCount are not moved. The
                                    ' slot object is changed in place: fields ConvertItem doesn't
                                    ' assign keep their old values, and its EditFlag is replaced.
                                    If True = IsEnableSendMode(targetItem) AndAlso j < targetCount Then
                                        'データ移行
                                        ConvertItem(targetItem, .Item(targetNo(j)))
                                        j = j + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots overwritten, never more than targetCount.
            Return j
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered; every other send mode
        ''' counts as enabled.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV66s.Device.Address.CAbbr) As Boolean
            Dim sendMode As DataObjectV66s.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case sendMode
                Case DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                   DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                   DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function
        ''' <summary>
        ''' Copies a V66s entry into dest field by field and returns that same object. Because dest
        ''' is ByRef, a Nothing argument makes the caller's variable receive the new instance.
        ''' Otherwise the existing nested objects are written into, and fields not listed here keep
        ''' their prior values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than copied: UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
                .ReferLicence = New CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here on, the code writes into SendConfiguration, FaxConfiguration and their
                ' children as they already exist on dest, so none of those objects may be Nothing.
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned as a whole, unlike SmimeSetting above, whose four
                        ' members are set one at a time on dest's existing object.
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
                                ' The source resolution flags are strings; ChengeBoolean maps each
                                ' one to the matching Boolean property.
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

                ' EditFlag is set from the mapped source flag. A slot filled by MoveCollection
                ' therefore loses its old Appended or Modified flag.
                .EditFlag = V66stoV611.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function


        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB compares Nothing equal to
        ''' "". Any other text goes to CBool, which accepts True or False text and numbers ("0"
        ''' gives False, "1" gives True) and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every source entry through the reflection-based overload and keeps their order;
        ''' unlike CreateCollection, it applies no send-mode filter.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr In sourceList
                retList.Add(Convert(targetItem))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' SetDefault runs before the reflection copy, so any property the transfer does not set
        ''' keeps its default value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr()

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' EditFlag is assigned after the transfer, so the mapped flag replaces whatever the
            ' transfer left there.
            dest.EditFlag = V66stoV611.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
