' Converts address abbreviation entries from the V53 data objects into their V50 counterparts,
' either into new collections or into entries that already exist. CreateCollection and
' MoveCollection both skip entries whose send mode is None and map the remaining ones with
' ConvertItem, which copies fields one by one and fixes a few values. MoveCollection overwrites
' Registered slots of an existing V50 list in order, rather than adding items. The two Convert
' overloads map every entry, filling a defaulted V50 object through CTransferByReflection instead
' of ConvertItem. Every path finishes by mapping the edit flag through Common.CCommon.GetEditFlag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Common.CTransferByReflection

Namespace V53toV50.Address
    ''' <summary>
    ''' Holds no state and every member is Shared, so the functions can be called in any order and
    ''' from anywhere without setup.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Returns a new collection and leaves sourceList untouched. Entries that fail
        ''' IsEnableSendMode are dropped, so the result can be shorter than the source, and an empty
        ''' source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection()
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                Dim bOk As Boolean = IsEnableSendMode(source)
                If bOk Then
                    ' Passing Nothing makes ConvertItem create the V50 item itself.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing items of destList in place and never adds or removes any, returning
        ''' how many were overwritten. Example: with Count 5 and start 2, if items 2 and 4 are
        ''' Registered, arrindex becomes {2,4}. Suppose three sendable source entries are Appended,
        ''' Modified or Deleted. The first two are written into items 2 and 4, the third hits the
        ''' Exit For, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim cnt As Integer = 0
            ' arrindex collects the indexes of Registered slots in ascending order and size counts
            ' them. Both start empty, so the ReDim below creates the array on first use.
            Dim arrindex As Integer() = Nothing
            Dim size As Integer = 0
            ''2012.05.14 save contents LeftNoEditMode Start
            With destList
                ' Runs only when intStartIndex is at most the last index. With Count 5, a start of 4
                ' runs and a start of 5 does nothing, and 0 is returned.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        ' Every item from intStartIndex on must be a V50 CAbbr, or the CType
                        ' throws InvalidCastException.
                        Select Case CType(.Item(i), DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve to upper bound size grows the array by one
                                ' element while keeping the indexes already stored.
                                ReDim Preserve arrindex(size)
                                arrindex(size) = i
                                size = size + 1
                        End Select
                    Next

                    ' When no Registered slot was found, nothing is converted and 0 is returned.
                    If size > 0 Then
                        ' Source entries with any other edit flag, or with send mode None, are
                        ' passed over without using up a slot. Slots are therefore paired with the
                        ' qualifying source entries purely by order.
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    Dim bOk As Boolean = IsEnableSendMode(source)
                                    If bOk Then
                                        ' Once every Registered slot is filled, the remaining
                                        ' qualifying source entries are not written anywhere. This
                                        ' is why the return value can be smaller than the number
                                        ' of changed source entries.
                                        If cnt >= size Then Exit For
                                        ' The slot's existing object is passed in, so ConvertItem
                                        ' fills it in place and its return value can be ignored.
                                        ' The item is known not to be Nothing because its EditFlag
                                        ' was already read above.
                                        ConvertItem(source, .Item(arrindex(cnt)))
                                        cnt += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ''2012.05.14 save contents LeftNoEditMode End

            Return cnt
        End Function

        ''' <summary>
        ''' Decides whether an entry takes part in CreateCollection and MoveCollection. Only the
        ''' None result of WhatIsMySendMode excludes it, and every other send mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                    DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                    DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies a V53 entry field by field into dest. If dest is Nothing, a new V50 item is
        ''' created, and because dest is ByRef the caller's variable receives it as well. SetDefault
        ''' is not called, so V50 fields not assigned here keep whatever value dest already held.
        ''' Every nested source object read below must exist, or a NullReferenceException is raised.
        ''' Apart from ReferLicence, the nested V50 objects are not created here and must already be
        ''' present on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            Dim destArg As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr()
            End If
            destArg = dest
            With destArg
                .AbbrNo = [source].AbbrNo
                .Name = [source].Name
                'CrossNumber changed not to be transferred.
                .SearchKey = [source].SearchKey
                .IsWellUse = [source].IsWellUse
                .EnableCommunicationSetting = [source].EnableCommunicationSetting
                ' ReferLicence is replaced with a fresh object on each call, so any licence values
                ' dest held before are discarded. UseReferLicence is always "Level" and
                ' ReferGroupNo always "0", and only ReferPossibleLevel comes from the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = [source].ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Send settings are assigned member by member instead of replacing the nested
                ' objects, so dest keeps its own SendConfiguration instances.
                With .SendConfiguration
                    .SendGroup = [source].SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = [source].SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = [source].SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    With .EmailInfo
                        .SubjectNo = [source].SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = [source].SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = [source].SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = [source].SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = [source].SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = [source].SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = [source].SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = [source].SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = [source].SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = [source].SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = [source].SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = [source].SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = [source].SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        With .SmbMode
                            .Host = [source].SendConfiguration.AddressInfo.SmbMode.Host
                            .User = [source].SendConfiguration.AddressInfo.SmbMode.User
                            .Password = [source].SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = [source].SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        With .BoxMode
                            .Name = [source].SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = [source].SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = [source].SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        With .IfaxMode
                            .ToInfo = [source].SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = [source].SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = [source].SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        With .WebDavMode
                            .Address = [source].SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = [source].SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = [source].SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = [source].SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = [source].SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = [source].SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = [source].SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        .AbbrNo = [source].SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = [source].SendConfiguration.AddressInfo.GroupAbbrNo

                        ' Each S/MIME setting member is assigned separately onto dest's existing
                        ' SmimeSetting object.
                        .SmimeSetting.AddressNo = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = [source].SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = [source].SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = [source].SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = [source].SendConfiguration.AddressInfo.SmimeData

                    End With
                End With
                With .FaxConfiguration
                    .NetworkFaxMode.Model = [source].FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = [source].FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = [source].FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = [source].FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' The source Line must not be Nothing, or Equals throws. Line is
                            ' always copied first. Then, only for "Line3" or "Line4", the CommLine
                            ' member of this object is set to "None", so a source of "Line3"
                            ' yields Line "Line3" with CommLine "None". Any other value leaves
                            ' CommLine as it was.
                            If [source].FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                               [source].FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With
                        .IsOverseas = [source].FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = [source].FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = [source].FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        With .InOutSide
                            .Enable = [source].FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = [source].FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = [source].FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = [source].FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    With .FaxSendMode
                        .IsQuickSend = [source].FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = [source].FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = [source].FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = [source].FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = [source].FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            .IsEnable = [source].FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = [source].FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = [source].FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = [source].FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = [source].FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V53 resolution flags are strings while the V50 ones are
                                ' Boolean, so each goes through ChengeBoolean, and empty text
                                ' becomes False.
                                .IsResol200_100 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean([source].FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = [source].FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            With .Compression
                                .IsMh = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = [source].FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The edit flag is mapped last through GetEditFlag rather than copied, and both
                ' conversion paths use the same mapping.
                .EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns the V53 text flags into Boolean. An empty string, or Nothing (which VB treats as
        ''' equal to ""), gives False. Anything else goes through CBool: "True" gives True, "0"
        ''' gives False, and text that is neither a Boolean nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, no entry is filtered out, so the result always has the same
        ''' count and order as sourceList.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection()
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Builds the V50 item through CTransferByReflection rather than ConvertItem's explicit
        ''' mapping, so ConvertItem's fixed ReferLicence values, Line3/Line4 rule and
        ''' text-to-Boolean conversion are not applied by this method itself.
        ''' </summary>
        Public Shared Function Convert(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr()
            ' Defaults are set before the transfer, so any V50 property the transfer does not
            ' write keeps its default.
            dest.SetDefault(True)
            Dim destObj As Object = dest
            ' The transfer receives dest through an Object-typed variable, and the method goes on
            ' to use and return dest itself.
            CTransferByReflection.Transfer([source], destObj)
            ' Assigned after the transfer, so the mapped edit flag overrides whatever the
            ' reflection copy put there.
            dest.EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)
            Return dest
        End Function
    End Class
End Namespace
