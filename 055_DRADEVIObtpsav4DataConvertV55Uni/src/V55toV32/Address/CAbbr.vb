' Converts V5.5 abbreviated-address entries into V3.2 ones in one of three ways: as a filtered new
' collection, by overwriting the edited slots of an existing V3.2 list, or through a
' reflection-based copy. CreateCollection and MoveCollection both drop entries whose send mode is
' Fax or NotRegistered, using IsEnableSendMode, and then fill the fields one by one with
' ConvertItem. The two Convert overloads keep every entry and hand the copying to
' CTransferByReflection instead. ConvertItem uses ChengeBoolean to turn resolution strings into
' flags, and every path ends by mapping EditFlag through ConvertCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common
Imports ConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common.CCommon

Namespace V55toV32.Address

    ''' <summary>
    ''' This is a converting class from CAbbr(V5.5) class to CAbbr(V3.2) class.
    ''' </summary>
    ''' <remarks>
    ''' Created ref from v3.2 version
    ''' </remarks>
    Public Class CAbbr
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="sourceList">Source data(CAbbrCollection(v5.5))</param>
        ''' <returns>Destination data(CAbbrCollection(v3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return result of convert.
        ''' </remarks>
        Shared Function CreateCollection(ByVal sourceList As  _
            DataObjectV55.Device.Address.CAbbrCollection) _
            As DataObjectV32.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV32.Device.Address.CAbbrCollection

            ' Source order is kept and filtered-out entries leave no gap, so an empty source, or
            ' one holding only Fax or NotRegistered entries, yields an empty collection.
            For Each sourceItem As DataObjectV55.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V3.2 entry for each kept
                    ' item.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If

            Next

            Return destList

        End Function
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="sourceList">Source data(CAbbrCollection(v5.5))</param>
        ''' <param name="destList">Destination data(CAbbrCollection(v3.2))</param>
        ''' <param name="intStartIndex">Start index for convert</param>
        ''' <returns>Number of the record which was converted</returns>
        ''' <remarks>
        ''' This method convert all record has been editted EditFlag) 
        ''' </remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As  _
            DataObjectV55.Device.Address.CAbbrCollection, _
            ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            Dim intLoop As Integer
            ' intIndexEdit holds the destination positions waiting for new data. It stays Nothing
            ' until the first match, and intCountEdit counts how many of its entries are filled.
            Dim intIndexEdit() As Integer = Nothing
            Dim intCountEdit As Integer = 0
            Dim intCountMove As Integer = 0
            With destList
                ' A start index past the last element, which includes any index on an empty list,
                ' skips all work and returns 0.
                If (intStartIndex <= .Count - 1) Then
                    ' Save index in V3.2 List which will be editted.
                    For intLoop = intStartIndex To .Count - 1
                        ' Modified and Appended have empty Case bodies, so they drop out of the
                        ' Select and reach the recording step below. Any other flag hits Continue
                        ' For, and that slot is left alone.
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                ' Nothing to do
                                Continue For
                        End Select
                        ' The array grows by one per match, so the recorded slot positions stay in
                        ' ascending order.
                        ReDim Preserve intIndexEdit(intCountEdit)
                        intIndexEdit(intCountEdit) = intLoop
                        intCountEdit += 1
                    Next

                    'If list has any record will be editted
                    If intCountEdit > 0 Then
                        ' Example: with slots recorded as {1, 3}, source items Modified A (enabled
                        ' mode), Deleted B (Fax), Appended C (enabled) and Modified D give A into
                        ' slot 1, B skipped by its send mode, C into slot 3, and D stopped by the
                        ' limit, so 2 is returned. Items with any other flag are ignored.
                        For Each SourceItem As DataObjectV55.Device.Address.CAbbr In sourceList
                            Select Case SourceItem.EditFlag

                                ' Record will be convert
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every recorded slot has been filled, the remaining
                                    ' source items are not looked at, so extra edited source
                                    ' entries are dropped rather than appended.
                                    If intCountMove >= intCountEdit Then Exit For
                                    If IsEnableSendMode(SourceItem) = True Then
                                        ' The existing V3.2 object is overwritten in place, so
                                        ' fields that ConvertItem does not set keep their earlier
                                        ' values. A Deleted source entry is written too, with its
                                        ' flag mapped by GetEditFlag.
                                        ConvertItem(SourceItem, .Item(intIndexEdit(intCountMove)))
                                        intCountMove += 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With

            ' The result counts the slots actually overwritten. It can be fewer than the recorded
            ' slots when the source has too few enabled, edited items.
            Return intCountMove
        End Function
        ''' <summary>
        ''' Only the Fax and NotRegistered send modes reported by WhatIsMySendMode are refused; any
        ''' other mode is converted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Do not convert.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="source">Source data(CAbbr(v5.5))</param>
        ''' <param name="dest">Destination data(CAbbr(v3.2))</param>
        ''' <returns>Destination data(CAbbr(v3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return reault of convert.
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV32.Device.Address.CAbbr) _
                                           As DataObjectV32.Device.Address.CAbbr

            ' A supplied destination is reused and also returned. Otherwise a new object is
            ' created and handed back through both the ByRef parameter and the return value.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' The licence block is always replaced by a new object. Referral is fixed to
                ' "Level" with group "0", and only the possible level comes from the source.
                .ReferLicence = New DataObjectV32.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' The nested With blocks write into the sub-objects the destination already holds
                ' for send and fax configuration. Unlike ReferLicence, these are not recreated
                ' here, so they must already exist on dest.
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
                        ' The S/MIME setting fields are copied one by one into the destination's
                        ' own SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' When the source line is "Line3" or "Line4", the CommLine member of
                            ' this object is set to "None" while Line keeps the copied source
                            ' value. Any other line leaves CommLine untouched.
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
                                ' Resolution flags arrive as strings and go through ChengeBoolean,
                                ' so an empty string becomes False and text such as "True" or "1"
                                ' becomes True.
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
                ' The flag is mapped last through GetEditFlag rather than copied directly, so the
                ' V3.2 entry receives the converted value.
                .EditFlag = ConvertCommon.GetEditFlag(source.EditFlag)

            End With


            Return dest
        End Function

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic this comparison is also true for Nothing, so a missing value gives
            ' False just as an empty one does.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where 0
                ' gives False and any other number gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry, Fax and NotRegistered ones included, in
        ''' source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As  _
            DataObjectV55.Device.Address.CAbbrCollection) _
            As DataObjectV32.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV32.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV55.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function


        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) _
            As DataObjectV32.Device.Address.CAbbr

            Dim objDest As Object
            Dim dest As New DataObjectV32.Device.Address.CAbbr
            ' Defaults are applied first, so anything the reflection transfer does not write keeps
            ' its V3.2 default.
            dest.SetDefault(True)

            objDest = dest
            ' objDest refers to the same instance as dest, so changes Transfer makes to that
            ' instance show through dest. EditFlag is assigned afterwards, so the mapped value
            ' replaces whatever the transfer left there.
            CTransferByReflection.Transfer(source, objDest)

            '----------------------------------------------------------------
            ' EditFlag
            '----------------------------------------------------------------
            dest.EditFlag = ConvertCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
