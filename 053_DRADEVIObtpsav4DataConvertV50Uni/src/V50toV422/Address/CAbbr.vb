' Converts address entries from the DataObjectV50 CAbbr model to the DataObjectV422 one in three
' ways. CreateCollection builds a new V422 collection, and MoveCollection overwrites chosen slots
' of an existing one. Both drop entries whose send mode IsEnableSendMode rejects, and both copy
' each kept entry field by field through ConvertItem. The Convert overloads instead convert every
' entry: they start from SetDefault(True) and run CTransferByReflection.Transfer. Every path ends
' by mapping EditFlag through Common.CCommon.GetEditFlag, because the two models use different
' edit-flag enum types.
Namespace V50toV422.Address
    Public Class CAbbr


#Region "CopyCollection"

        '   Function Name   : CreateCollection
        '   Create Date     : 2009/03/27
        '   Function        : DataConvertV50„ÅÆCollection„Çí„ÄÅDataObjectV422„ÅÆCollection„Å´ÂΩìÁÑ∂„Ç≥„Éî„Éº„Åó„Åæ„Åô„ÄÇ
        '                   : ÈÄÅ‰ø°ÊñπÂºè„ÅåÂ≠òÂú®„Åó„Å™„ÅÑÈÄÅ‰ø°ÊñπÊ≥ï„ÇíUnity422„Å∏„ÅÆ„Ç≥„É≥„Éê„Éº„Éà„Åß„ÅØÂâäÈô§„Åó„Åæ„Åô„ÄÇ
        '   Return Value    : DataObjectV422.Device.Address.CAbbrCollection
        '   Argument        : sourceList    ÂºïÊï∞  DataObjectV50.Device.Address.CAbbrCollection  „Ç≥„É≥„Éê„Éº„ÉàÂÖÉÈÖçÂàó
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
            Dim returnList As New DataObjectV422.Device.Address.CAbbrCollection
            For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    ' ConvertItem gets Nothing here, so it creates a fresh V422 object for each
                    ' kept entry. Rejected entries are simply skipped, so the result can be
                    ' shorter than sourceList and later entries move up. For example, four sources
                    ' where the second uses FTP give three entries, in source order.
                    returnList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return returnList
        End Function

        '   Function Name   : MoveCollection
        '   Create Date     : 2009/03/27
        '   Function        : sourceList„ÅÆ„Éá„Éº„Çø„Çí„ÄÅdestList„Å´„Ç∞„É´„Éº„Éó‰∏Ä‰ª∂ÂçòÂìÅ„ÇíÂ§âÊèõ„Åó„Å™„Åå„ÇâÁßªÂ∞Ñ„Åó„Åæ„Åô„ÄÇ
        '                   : sourceList„Å®destList„Çí„Ç∑„É≥„ÇØ„É≠„Åï„Åõ„ÇãÊôÇÁî®„ÅÆÈñ¢Êï∞„Åß„Åô„ÄÇ
        '                   : ÈÄÅ‰ø°ÊñπÂºè„ÅåÂ≠òÂú®„Åó„Å™„ÅÑÈÄÅ‰ø°ÊñπÊ≥ï„ÇíUnity422„Å∏„ÅÆ„Ç≥„É≥„Éê„Éº„Éà„Åß„ÅØÂâäÈô§„Åó„Åæ„Åô„ÄÇ
        '   Return Value    : integer   Ê≠£Â∏∏ÁµÇ‰∫ÜÊôÇ 0:ÊàêÂäü,-1:Â§±Êïó
        '   Argument        : sourceList        ÂºïÊï∞  DataObjectV50.Device.Address.CAbbrCollection  „Ç≥„É≥„Éê„Éº„ÉàÂÖÉÈÖçÂàó
        '                   : destList          ÂºïÊï∞  DataObjectV422.Device.Address.CAbbrCollection ÁßªÂ∞ÑÂÖàÈÖçÂàó
        '                   : intStartIndex     ÂºïÊï∞  Integer                                           „Ç≥„Éî„Éº„ÇíÈñãÂßã„Åô„Çãdescollection„ÅÆÈñãÂßãidx
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intLoop As Integer
            Dim intTargets() As Integer = Nothing
            Dim intCount As Integer = 0

            ' movedNo counts the destination slots overwritten so far. It is also the position in
            ' intTargets of the next slot to fill, and it is the value returned.
            Dim movedNo As Integer = 0
            With destList
                ' Nothing is changed and 0 is returned unless intStartIndex is below Count.
                ' For example, with 5 entries the start index must be 4 or less.
                If intStartIndex < .Count Then
                    ' In the first pass, the code records the index of every destination entry
                    ' from intStartIndex to the end whose flag is Modified or Deleted; only those
                    ' slots can be overwritten. Example: Count 6, intStartIndex 2, and entries 2
                    ' to 5 flagged Modified, some other flag, Deleted, Modified give intTargets
                    ' {2, 4, 5} and intCount 3.
                    For intLoop = intStartIndex To .Count - 1
                        ' Modify(2) , Delete(4)‰ª•Â§ñ„ÅØ„Éû„Éº„Ç∏ÂØæË±°Â§ñ
                        If .Item(intLoop).EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified _
                         AndAlso .Item(intLoop).EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            Continue For
                        End If
                        ' The array grows by one element per hit, so after the loop it holds
                        ' exactly intCount indices in ascending order.
                        ReDim Preserve intTargets(intCount)
                        intTargets(intCount) = intLoop
                        intCount += 1
                    Next
                    ' If no slot qualified, sourceList is never read and 0 is returned.
                    If intCount > 0 Then
                        For Each TempList As DataObjectV50.Device.Address.CAbbr In sourceList
                            ' Add(0), Modify(1), Delete(3)‰ª•Â§ñ„ÅØÂØæË±°Â§ñ„Å®„Åô„Çã 
                            Select Case TempList.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each sendable source entry fills one slot. Once movedNo
                                    ' reaches intCount, the loop keeps running but writes nothing
                                    ' more. Continuing the example, with four qualifying sources
                                    ' the first three overwrite slots 2, 4 and 5, the fourth is
                                    ' ignored, and 3 is returned.
                                    If IsEnableSendMode(TempList) = True AndAlso movedNo < intCount Then
                                        ' The slot's AbbrNo is saved because ConvertItem replaces
                                        ' it with the source's number. Restoring it afterwards
                                        ' keeps the destination's numbering. Only this top-level
                                        ' AbbrNo is put back; AddressInfo.AbbrNo and EditFlag keep
                                        ' the values taken from the source.
                                        Dim strAbbrNo As String = .Item(intTargets(movedNo)).AbbrNo
                                        ' The slot already holds an object, so ConvertItem updates
                                        ' that object in place instead of creating a new one.
                                        ConvertItem(TempList, .Item(intTargets(movedNo)))
                                        .Item(intTargets(movedNo)).AbbrNo = strAbbrNo
                                        movedNo += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return movedNo

        End Function

        ''' <summary>
        ''' Entries whose WhatIsMySendMode reports FTP or None return False, and CreateCollection
        ''' and MoveCollection both leave them out. Every other send mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.FTP _
                , DataObjectV50.Device.Common.CEnumDefine.SendModeType.None _
                , DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    Return True
            End Select

        End Function


#End Region

        '   Function Name   : ConvertItem
        '   Create Date     : 2008/08/05
        '   Function        : DataObjectV50„ÅÆCAbbr„ÇíDataObjectV422„ÅÆCAbbr„Å´Â§âÊèõ„Åô„Çã„ÄÇ
        '   Return Value    : DataObjectV422.Device.Address.CAbbr
        '   Argument        : source    ÂºïÊï∞  DataObjectV50.Device.Address.CAbbr
        '                   : dest     ÂºïÊï∞  DataObjectV422.Device.Address.CAbbr
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr

            ' CreateCollection passes Nothing and gets a new object back. MoveCollection passes an
            ' existing slot, which is written over field by field and returned as the same
            ' instance.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.Address.CAbbr()
            End If

            ' Values are written into the sub-objects that dest already holds; only ReferLicence
            ' is replaced. Any dest field not assigned below keeps its current value, which
            ' matters when MoveCollection reuses an existing object.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                ' ReferLicence is rebuilt rather than copied. UseReferLicence is always "Level"
                ' and ReferGroupNo is always "0", and only ReferPossibleLevel comes from the
                ' source, so the source's own group number and use setting are not carried over.
                .ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The address data of every delivery kind is copied, not just the one chosen by
                ' SendMode. So the settings of modes that are not in use also carry over.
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
                        'sipfax„ÇíËøΩÂä†Ôºê‰∏Ä„É≠„Éº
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
                        ' This nested AbbrNo comes from the source, and MoveCollection does not
                        ' restore it.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo



                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With
                End With
                ' The fax settings are straight copies, except that the i-fax resolution flags
                ' below change type.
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
                                ' The V50 resolution flags are strings while the V422 ones are
                                ' Boolean, so each flag goes through ChengeBoolean.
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
                ' EditFlag is converted, not assigned, because DataObjectV50 and DataObjectV422
                ' each define their own EEditFlag enum. In MoveCollection this also replaces the
                ' Modified or Deleted flag that made the slot eligible.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Empty text, and Nothing (which VB compares equal to ""), gives False. Any other text
        ''' goes through CBool, which accepts True/False text or a number, where non-zero means
        ''' True. Other text throws InvalidCastException, which stops the whole conversion.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry with no send-mode filter, using the
        ''' reflection-based Convert below rather than ConvertItem. The result therefore has exactly
        ''' as many entries as sourceList, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection

            Dim returnList As New DataObjectV422.Device.Address.CAbbrCollection
            For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList
        End Function

        '   Function Name   : Convert
        '   Create Date     : 2009/01/22
        '   Function        : DataObjectV50„ÅÆCAbbr„ÇíDataObjectV422„ÅÆCAbbr„Å´Â§âÊèõ„Åô„Çã„ÄÇ
        '   Return Value    : DataObjectV422.Device.Address.CAbbr
        '   Argument        : source    ÂºïÊï∞  DataObjectV50.Device.Address.CAbbr
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr

            Dim dest As New DataObjectV422.Device.Address.CAbbr

            ' SetDefault runs before the transfer so that it does not reset anything the transfer
            ' writes. Fields the transfer leaves alone keep their default values.
            dest.SetDefault(True)

            ' The transfer sits between SetDefault and the explicit EditFlag assignment, so the
            ' mapped EditFlag is the final value whatever the transfer writes to that field.
            CTransferByReflection.Transfer(source, CObj(dest))



            '‰∏ãË®ò‰Ωï„Çå
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest


        End Function
    End Class
End Namespace
