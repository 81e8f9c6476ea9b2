' Converts CAbbr address entries from the V612 data-object model into the V55 model.
' CreateCollection builds a fresh V55 collection, and MoveCollection writes into chosen slots of
' an existing one. Both drop entries whose send mode IsEnableSendMode rejects, and both hand each
' entry to ConvertItem, which copies fields one by one into a supplied or newly created object.
' The Convert overloads take another route: they start from a defaulted V55 object, copy by
' reflection through CTransferByReflection and keep every entry. All paths finish by translating
' EditFlag through Common.CCommon.GetEditFlag, since the two models use separate enum types.
Namespace V612toV55.Address

    Public Class CAbbr


        ''' <summary>
        ''' Returns a new collection of converted copies in source order, skipping any entry whose
        ''' send mode is NotRegistered; an empty source gives an empty collection. Passing Nothing
        ''' as dest makes ConvertItem allocate each destination object.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
            Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                ' The send mode is checked before conversion, so a rejected entry never gets a
                ' destination object.
                If IsEnableSendMode(itemSource) Then
                    destCollection.Add(ConvertItem(itemSource, Nothing))
                End If
            Next
            Return destCollection
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of adding new ones, and returns
        ''' how many were written. First it records, in order, the indices from intStartIndex onward
        ''' whose EditFlag is Appended or Modified. Then it walks the source and converts each
        ''' Appended, Modified or Registered entry with an enabled send mode into the next recorded
        ''' slot, stopping when the slots run out. Example: destination flags from index 2 are
        ''' Registered, Appended, Modified, so the slots are 3 and 4. Source entries Appended,
        ''' Registered with send mode NotRegistered, then Modified fill slot 3 and slot 4, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Overloads Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim intStart As Integer
            ' Counts the recorded slots and is also the next free position in intUpdateIndex.
            Dim intUpdateFlag As Integer
            ' Destination indices eligible for overwrite, in ascending order; it stays Nothing
            ' when none qualify, which the intUpdateFlag > 0 test guards against.
            Dim intUpdateIndex() As Integer = Nothing
            intUpdateFlag = 0
            ' Number of slots filled so far, the index of the next slot to use, and the return
            ' value.
            Dim intCount As Integer = 0
            With destList
                ' When intStartIndex is beyond .Count - 1, no slots are collected and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    For intStart = intStartIndex To .Count - 1
                        ' Appended and Modified hit an empty Case, leave the Select and reach the
                        ' recording code below; every other flag moves on to the next index.
                        Select Case .Item(intStart).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' Grows the array by one while keeping earlier entries, so after the
                        ' increment its length always equals intUpdateFlag.
                        ReDim Preserve intUpdateIndex(intUpdateFlag)
                        intUpdateIndex(intUpdateFlag) = intStart
                        intUpdateFlag = intUpdateFlag + 1
                    Next
                    If intUpdateFlag > 0 Then
                        For Each sourceParam As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                            ' Stops once every recorded slot is filled, so surplus source entries
                            ' are ignored.
                            If intCount >= intUpdateFlag Then Exit For
                            ' Source entries with any other flag, and entries whose send mode is
                            ' disabled, consume no slot.
                            Select Case sourceParam.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If IsEnableSendMode(sourceParam) Then
                                        ' The slot already holds an object, so ConvertItem fills
                                        ' that object in place rather than allocating a new one.
                                        ConvertItem(sourceParam, .Item(intUpdateIndex(intCount)))
                                        intCount = intCount + 1
                                    End If
                                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(sourceParam) Then
                                        ConvertItem(sourceParam, .Item(intUpdateIndex(intCount)))
                                        intCount = intCount + 1
                                    End If
                                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(sourceParam) Then
                                        ConvertItem(sourceParam, .Item(intUpdateIndex(intCount)))
                                        intCount = intCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' If the source runs out first, fewer than intUpdateFlag slots are written and the
            ' remaining slots keep their old contents.
            Return intCount
        End Function
        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is NotRegistered, and True for every other
        ''' value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Copies a V612 entry field by field into dest and returns it. When dest is Nothing, a new
        ''' object is created and, because dest is ByRef, also stored back in the caller's variable.
        ''' Only ReferLicence is replaced. Every other nested object of dest (SendConfiguration,
        ''' FaxConfiguration and their children) is written into as it stands, so those objects must
        ''' already exist or a NullReferenceException results.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always rebuilt: UseReferLicence and ReferGroupNo get the fixed
                ' strings "Level" and "0" whatever the source holds, and only ReferPossibleLevel
                ' is carried over.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter.CReferLicence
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' SmimeSetting is filled field by field inside dest's existing object
                        ' rather than assigned as a whole.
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
                                ' The source resolution flags are strings, so each passes through
                                ' ChengeBoolean before landing in the Boolean-named V55
                                ' properties.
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
                ' EditFlag is translated rather than copied because the V612 and V55 enums are
                ' distinct types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Returns False for an empty string, and also for Nothing, since Visual Basic string
        ''' comparison treats Nothing as equal to "". Otherwise CBool parses the text, so "True"
        ''' gives True, "False" gives False, and text that is not a Boolean throws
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
        ''' Converts every entry in source order through the reflection-based overload; unlike
        ''' CreateCollection, it applies no send-mode filter.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
            Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                destCollection.Add(Convert(itemSource))
            Next
            Return destCollection
        End Function
        ''' <summary>
        ''' The fields written here depend on CTransferByReflection, not on the explicit mapping in
        ''' ConvertItem, so ConvertItem's fixed ReferLicence values and ChengeBoolean parsing do not
        ''' apply on this path.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            ' Defaults are set before the transfer, so anything the transfer leaves untouched
            ' keeps its SetDefault value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer, so the translated flag is the final value whatever the
            ' transfer wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
