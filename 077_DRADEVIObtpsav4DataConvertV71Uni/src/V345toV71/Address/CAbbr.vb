' Converts abbreviated address entries from V345 objects to V71 objects by two routes.
' CreateCollection and MoveCollection use the field-by-field ConvertItem and skip entries whose
' send mode IsEnableSendMode rejects. The Convert overloads fill the dest with defaults and copy
' members by reflection through CTransferByReflection, and they convert every entry with no
' filter. Both routes map the edit flag through CCommon.GetEditFlag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V345toV71.Common.CTransferByReflection

Namespace V345toV71.Address

    ''' <summary>
    '''   [CAbbr]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' [Change](V3.4->V4.0)ID:MagicWrite(PSD)_SPEC_0184
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
            ' The result can be shorter than the source, so source and result positions need not
            ' match.
            Dim destList As New DataObjectV71.Device.Address.CAbbrCollection

            For Each sItem As DataObjectV345.Device.Address.CAbbr In sourceList
                ' Entries whose WhatIsMySendMode is NotRegistered are dropped here.
                If IsEnableSendMode(sItem) Then
                    ' Add 'ConvertItem'
                    destList.Add(ConvertItem(sItem, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' MWPRO[V4.1(V50)(#15188)]
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV71.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' lngIndex counts the reusable destination slots. lngCount counts the items written
            ' and is the return value.
            Dim lngIndex As Integer = 0
            Dim lngCount As Integer = 0
            Dim intDestData() As Integer = Nothing
            ' Nothing is written and 0 is returned when intStartIndex is at or past the end of
            ' destList.
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only destination items flagged Appended or Modified become slots. Items
                    ' flagged Deleted are never reused.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intDestData(lngIndex)
                            intDestData(lngIndex) = i
                            lngIndex += 1
                    End Select
                Next

                If lngIndex > 0 Then

                    For Each item As DataObjectV345.Device.Address.CAbbr In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged Appended, Deleted or Modified that also pass
                            ' the send-mode filter take the slots in order. For example, take
                            ' slots [0, 3] and source items flagged Modified (not registered),
                            ' Appended, Deleted and Modified. The Appended item goes to slot 0 and
                            ' the Deleted item to slot 3. The loop exits at the last item, and the
                            ' method returns 2.
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                  DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                  DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(item) Then
                                    ' The limit is checked after the filter, so unregistered items
                                    ' neither take a slot nor end the loop.
                                    If lngCount >= lngIndex Then Exit For
                                    ' The existing destination object is non-Nothing, so
                                    ' ConvertItem overwrites its fields in place instead of
                                    ' replacing it.
                                    ConvertItem(item, destList.Item(intDestData(lngCount)))
                                    lngCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            Return lngCount
        End Function
        '''<summary>
        '''<para>Unity -> Unity3 </para>
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean
            ' Returns False only for NotRegistered. Every other send mode returns True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True

            End Select
        End Function
        '''<summary>
        '''
        '''   [ConvertItem]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV71.Device.Address.
        ''' </summary>
        ''' <param name="source">[in] Object from</param>
        ''' <param name="dest">  [in] Object to</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr
            ' dest is ByRef, so a newly created object is also handed back to the caller's
            ' variable. Nested members other than ReferLicence are written into the sub-objects
            ' dest already holds, so those must exist.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is rebuilt on every call, so any earlier values on dest are
                ' discarded.
                .ReferLicence = New DataObjectV71.Device.Address.Parameter.CReferLicence
                ' The licence mode and group number are fixed values. Only ReferPossibleLevel
                ' comes from the source.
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

                        'MWPRO[V4.1(V50)(#15186)] --->>>
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        'MWPRO[V4.1(V50)(#15186)] <<<---

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting is copied field by field, while SmimeData is assigned
                        ' as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'MWPRO[V4.1(V50)(#15994)]--->>>
                With .FaxConfiguration
                    'MWPRO[V4.1(V50)(#15994V50)]-->>
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'MWPRO[V4.1(V50)(#15994V50)]<<--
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
                            'MWPRO[V4.1(V50)(#15994V50)]-->>
                            With .ResolutionCapability
                                ' The source resolution flags are strings, which ChengeBoolean
                                ' turns into Boolean values.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'MWPRO[V4.1(V50)(#15994V50)]<<--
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
                'MWPRO[V4.1(V50)(#15994)]<<<---
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            '== Finish ==
            Return dest
        End Function

        ''' <summary>
        ''' An empty string, or Nothing (VB string equality treats Nothing as empty), gives False.
        ''' Other text goes through the VB string-to-Boolean conversion. That conversion accepts
        ''' "True" and "False" in any case and numeric text, where any nonzero number is True. Any
        ''' other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function


        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV71.Device.Address.
        ''' </summary>
        ''' <param name="sourceList">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
            ' Applies no send-mode filter, so the result has one entry per source entry, in the
            ' same order.
            Dim ret As New DataObjectV71.Device.Address.CAbbrCollection

            For Each sAbbr As DataObjectV345.Device.Address.CAbbr In sourceList
                ' sAbbr is a single CAbbr, so this calls the single-item overload, not this method
                ' again.
                ret.Add(Convert(sAbbr))
            Next

            Return ret

        End Function
        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV71.Device.Address.
        ''' </summary>
        ''' <param name="source">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr
            ' SetDefault(True) runs first so that dest members the reflection copy does not match
            ' keep their defaults.
            Dim dest As New DataObjectV71.Device.Address.CAbbr
            dest.SetDefault(True)
            ' Transfer copies matching members from source into dest.
            CTransferByReflection.Transfer(source, DirectCast(dest, Object))
            ' EditFlag is assigned after the reflection copy, so the value mapped by GetEditFlag
            ' is the one kept, whatever Transfer wrote there.
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function


    End Class
End Namespace
