' Converts V54 abbreviated-address entries into V612 entries in two ways. CreateCollection and
' MoveCollection go through IsEnableSendMode and ConvertItem. ConvertItem copies each field by
' hand, fixes the reference-licence settings and turns string resolution flags into Booleans
' through ChengeBoolean. CreateCollection builds a new collection, while MoveCollection overwrites
' already flagged entries of an existing one. Convert instead takes every entry, starts from the
' V612 defaults and hands the copying to CTransferByReflection.Transfer. Every path ends by
' mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V54toV612.Common

Namespace V54toV612.Address
    Public Class CAbbr

        ''' <summary>
        ''' Builds a fresh V612 collection that keeps source order but holds only entries whose send
        ''' mode is not NotRegistered, so the result can be shorter than sourceList. An empty source
        ''' gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim retValue As New DataObjectV612.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV54.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem allocate a new V612 item rather than write
                    ' into an existing one.
                    retValue.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return retValue
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of appending. Returns how many
        ''' destination entries were filled. The result is 0 when nothing matched or when
        ''' intStartIndex is past the last index.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection _
                                            , ByRef destList As DataObjectV612.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            Dim iIndex As Integer
            Dim iEditFlagCount As Integer
            ' Holds the positions in destList, from intStartIndex upward, of entries flagged
            ' Appended or Modified. It stays Nothing when none qualify, so it is only read once
            ' iEditFlagCount is above zero.
            Dim aryPos As Integer() = Nothing
            Dim sourceItem As DataObjectV54.Device.Address.CAbbr

            iEditFlagCount = 0
            ' Counts source entries already written and doubles as the index into aryPos. It is
            ' also the value returned.
            Dim iSourcePos As Integer = 0
            With destList
                ' The bound is Count - 1, so a start index beyond the last entry leaves destList
                ' untouched.
                If intStartIndex <= .Count - 1 Then


                    ' For example, with five destination entries, intStartIndex 1 and entries 1
                    ' and 3 flagged Appended or Modified, aryPos becomes {1, 3} and iEditFlagCount
                    ' becomes 2. Entry 0 is never looked at, and entries 2 and 4 keep their
                    ' contents.
                    For iIndex = intStartIndex To .Count - 1
                        Select Case .Item(iIndex).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one slot per match while keeping earlier
                                ' positions, so aryPos ends with exactly iEditFlagCount entries in
                                ' ascending order.
                                ReDim Preserve aryPos(iEditFlagCount)
                                aryPos(iEditFlagCount) = iIndex
                                iEditFlagCount = iEditFlagCount + 1
                        End Select
                    Next
                    ' Guards the reads of aryPos below, which is still Nothing when no destination
                    ' entry matched.
                    If iEditFlagCount > 0 Then
                        ' Each qualifying source entry takes the next recorded position in order.
                        ' Qualifying source entries beyond the recorded positions are not moved.
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' Only source entries flagged Registered, Appended or Modified are
                                ' candidates. Take three such entries, all with a send mode, and
                                ' the two positions above: the first two overwrite destination
                                ' entries 1 and 3, the third is skipped, and 2 is returned.
                                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(sourceItem) AndAlso iSourcePos < iEditFlagCount Then
                                        ' The existing destination item is passed in, so
                                        ' ConvertItem writes into that object instead of creating
                                        ' one. Its EditFlag is then replaced by the flag mapped
                                        ' from the source.
                                        ConvertItem(sourceItem, .Item(aryPos(iSourcePos)))
                                        iSourcePos = iSourcePos + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return iSourcePos


        End Function

        ''' <summary>
        ''' Returns False only for a send mode of NotRegistered and True for any other value,
        ''' writing NG or OK to the debug output either way. The collection methods use it to leave
        ''' such entries out of the conversion.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV54.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    System.Diagnostics.Debug.Print("NG")
                    Return False
                Case Else
                    System.Diagnostics.Debug.Print("OK")
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Fills dest from source field by field and returns it. When dest is Nothing, a new V612
        ''' item is created, and because dest is ByRef the caller's variable receives it too. Nested
        ''' settings such as SendConfiguration and FaxConfiguration are written into the objects
        ''' dest already holds rather than newly created, so dest must carry them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object. Only ReferPossibleLevel comes
                ' from the source; UseReferLicence is fixed to Level and ReferGroupNo to 0,
                ' whatever the source held.
                .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned as a whole from the source, while SmimeSetting
                        ' above is filled value by value.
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
                                ' The V54 resolution values are strings. ChengeBoolean turns each
                                ' into a Boolean, so an empty value becomes False instead of
                                ' failing in CBool.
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
                ' Set last, so dest carries the source entry's mapped flag, even when dest was an
                ' existing entry picked because of its own flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Treats an empty string as False, and also Nothing, which VB compares equal to an empty
        ''' string. Any other text goes through CBool: True or False text parses normally, numeric
        ''' text gives True unless it is zero, and text CBool cannot read raises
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
        ''' Converts every entry in source order, unlike CreateCollection, which drops entries whose
        ''' send mode is NotRegistered. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
            Dim retValue As New DataObjectV612.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV54.Device.Address.CAbbr

            For Each sourceItem In sourceList
                retValue.Add(Convert(sourceItem))
            Next
            Return retValue

        End Function

        ''' <summary>
        ''' Starts from a V612 item with SetDefault(True) applied, then hands source and that item
        ''' to CTransferByReflection.Transfer. The item goes in through an Object variable, but
        ''' retValue itself is returned, so only changes Transfer makes to that same instance reach
        ''' the result.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

            Dim retValue As New DataObjectV612.Device.Address.CAbbr
            retValue.SetDefault(True)
            Dim objRetValue = CType(retValue, Object)
            CTransferByReflection.Transfer(source, objRetValue)

            ' Assigned after the transfer, so the mapped flag is the one the result carries.
            retValue.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return retValue
        End Function

    End Class
End Namespace
