' Converts address-book abbreviation entries from the V50 data objects into their V511s
' counterparts, either as a fresh collection or by overwriting slots in an existing one.
' CreateCollection and MoveCollection both filter entries through IsEnableSendMode and build each
' target with ConvertItem, which copies fields explicitly and fixes some licence values.
' MoveCollection reuses destination entries whose edit flag is 2 or 4, filling them in order with
' source entries flagged 0, 1 or 3. The Convert overloads take a separate route: defaults plus a
' reflection-based transfer, with no send-mode filter. Every path finishes by mapping EditFlag
' through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V50toV511s.Address

    Public Class CAbbr
        ''' <summary>
        ''' Builds a new list with one converted entry per source entry whose send mode passes
        ''' IsEnableSendMode. Entries with send mode None or Ftp are left out, so the result can be
        ''' shorter than sourceList. Passing Nothing to ConvertItem makes it allocate each
        ''' destination object.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection()

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) = True Then
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place instead of adding new ones, and returns
        ''' how many were overwritten. The first pass collects the indices of entries from
        ''' intStartIndex onward whose EditFlag is 2 or 4. The second pass walks sourceList and
        ''' converts each qualifying entry onto the next collected index. Example: destList flags
        ''' [1, 2, 0, 4, 2] with start 1 give slots [1, 3, 4]. If sourceList has two qualifying
        ''' entries, slots 1 and 3 are overwritten, slot 4 keeps its old data, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                                 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, _
                                                 ByVal intStartIndex As Integer) As Integer

            Dim intResult As Integer
            Dim intLoop As Integer
            Dim intIndexArray() As Integer = Nothing
            Dim intCnt As Integer = 0
            Dim intTargetNum As Integer = 0

            ' Scanning runs only while intStartIndex is at or below the last index. With 5 entries, a
            ' start of 0 to 4 scans; a start of 5 or more returns 0 and leaves destList untouched.
            If intStartIndex <= (destList.Count - 1) Then
                For intLoop = intStartIndex To (destList.Count - 1)

                    ' EditFlag is compared as an integer, so only the numeric values 2 and 4 mark
                    ' a slot as reusable.
                    Select Case CType(destList(intLoop).EditFlag, Integer)
                        Case 2, 4   ' UPD, DEL
                            ' The index array grows by one element per match and keeps slots in
                            ' ascending order, so source entries fill them front to back.
                            ReDim Preserve intIndexArray(intCnt)
                            intIndexArray(intCnt) = intLoop
                            intCnt += 1
                        Case Else
                    End Select

                Next

                ' With no reusable slot, the source list is not read at all and 0 is returned.
                If intCnt > 0 Then
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                        Select Case CType(item.EditFlag, Integer)

                            ' Only source entries flagged 0, 1 or 3 that also pass the send-mode
                            ' check consume a slot. Any other entry is skipped without advancing
                            ' intTargetNum.
                            Case 0, 1, 3        ' NON, NEW, OVW
                                If IsEnableSendMode(item) = True Then
                                    ' The existing destination object is passed, so ConvertItem
                                    ' writes into it rather than allocating a new one, and the
                                    ' entry keeps its position in destList.
                                    ConvertItem(item, destList(intIndexArray(intTargetNum)))
                                    intTargetNum += 1
                                    ' Stops once every collected slot is filled; further
                                    ' qualifying source entries are not placed anywhere.
                                    If intTargetNum >= intCnt Then
                                        Exit For
                                    End If
                                End If
                            Case Else
                        End Select
                    Next
                End If
            Else
            End If

            ' intTargetNum ranges from 0 up to intCnt. It is below intCnt when sourceList runs out
            ' of qualifying entries first.
            intResult = intTargetNum

            Return intResult

        End Function

        ''' <summary>
        ''' Returns False when the entry's send mode is None or Ftp and True for every other mode.
        ''' Both collection builders use it to drop entries.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean
            Dim result As Boolean

            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.Ftp, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                    result = False
                Case Else
                    result = True
            End Select

            Return result
        End Function

        ''' <summary>
        ''' Copies one V50 entry into dest field by field, allocating dest first when it is Nothing,
        ''' and returns the same object it filled. Nested sections are written through With blocks
        ''' on dest's existing sub-objects, so a reused destination is updated in place rather than
        ''' rebuilt.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr()
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than updated, so any licence
                ' settings already on a reused dest are discarded. Only ReferPossibleLevel comes
                ' from the source; UseReferLicence and ReferGroupNo are fixed to "Level" and "0".
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CReferLicence()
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' These AbbrNo and GroupAbbrNo are the copies held inside the address
                        ' info, set separately from the entry's own AbbrNo above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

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
                        ' The combination of ECM off with the V.34 modem on is not carried over;
                        ' ECM is switched back on. Example: source IsEcmOFF True and IsV34ModemOFF
                        ' False give IsEcmOFF False here, while with both True, ECM stays off.
                        ' This check must follow both assignments above, since it reads the values
                        ' already written to dest.
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If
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
                                ' The V50 resolution flags are strings and are turned into the
                                ' Boolean properties through ChengeBoolean.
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

                ' EditFlag is mapped through Common.CCommon.GetEditFlag rather than copied, the
                ' same mapping the Convert overloads use.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. An empty string or Nothing gives False, because VB
        ''' string comparison treats Nothing as equal to "". Anything else goes through CBool:
        ''' "True" or "1" gives True, "0" gives False, and text CBool cannot read raises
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
        ''' Converts every entry through the reflection-based Convert overload. Unlike
        ''' CreateCollection there is no send-mode filter, so one entry is added per source entry,
        ''' in order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection()

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' SetDefault runs before the reflection transfer, so values the transfer writes replace
        ''' the defaults while anything it does not write keeps its default. EditFlag is assigned
        ''' last so the GetEditFlag mapping wins over whatever the transfer left there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr()

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' for EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
