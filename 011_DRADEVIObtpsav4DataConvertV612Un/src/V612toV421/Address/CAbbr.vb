' Converts address-book abbreviated-number entries from the V612 object model (SV) into the V421
' model (KM). ConvertItem does the field-by-field copy. CreateCollection uses it to build a fresh
' list, and MoveCollection uses it to overwrite chosen slots of an existing list in place. Both
' list methods use IsEnableSendMode to leave out entries whose send mode is FAX, SIPFAX or
' IPADDRESSFAX. The Convert pair in the Compatibility region works differently: it sets defaults,
' copies by reflection, and applies no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataConvertV612
Imports KM=DRADEVIO.bt.psa.v4.DataObjectV421
Imports SV = DRADEVIO.bt.psa.v4.DataObjectV612


Namespace V612toV421.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new destination list in source order. Each kept entry is a new KM object,
        ''' because ConvertItem is given Nothing. An empty source list gives an empty result, and so
        ''' does a list holding only fax-type entries.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SV.Device.Address.CAbbrCollection) As KM.Device.Address.CAbbrCollection
            Dim dest As New KM.Device.Address.CAbbrCollection

            For Each source As SV.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones. Slots at or after
        ''' intStartIndex that are flagged Deleted or MODIFIED are filled, in index order, from
        ''' qualifying source entries, and the number of slots filled is returned. Example: if the
        ''' destination flags from index 2 are Registered, Deleted, MODIFIED, Appended, the slots
        ''' are 3 and 4. With sources Appended non-fax, Appended FAX, Registered non-fax, slot 3
        ''' gets the first source and slot 4 gets the third, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SV.Device.Address.CAbbrCollection, ByRef destList As KM.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim indx As Integer
            ' arrayIndex holds the destination indices of usable slots, lngIndx holds their count,
            ' and i counts the slots filled so far, which is also the return value.
            Dim arrayIndex() As Integer = Nothing
            Dim lngIndx As Integer = 0
            Dim i As Integer = 0

            ' Nothing is done unless intStartIndex is at most destList.Count - 1. For example,
            ' with Count = 5, a start index of 4 proceeds and a start index of 5 returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For indx = intStartIndex To destList.Count - 1
                    ' Only the slot's EditFlag is checked here. The Deleted and MODIFIED cases are
                    ' empty, so they fall out of the Select and record the index, while every
                    ' other flag skips to the next slot.
                    Select Case destList(indx).EditFlag
                        Case KM.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case KM.Device.Common.CEnumDefine.EEditFlag.MODIFIED
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element per slot found, so after the loop its length
                    ' equals lngIndx.
                    ReDim Preserve arrayIndex(lngIndx)
                    arrayIndex(lngIndx) = indx
                    lngIndx = lngIndx + 1
                Next

                ' With no usable slots, nothing from sourceList is converted and 0 is returned.
                If lngIndx > 0 Then
                    For Each source As SV.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' MODIFIED source entries are never written here, and fax-type send
                            ' modes are skipped as well. Each written source takes the next slot
                            ' in order; sources beyond the slots are not written.
                            Case SV.Device.Common.CEnumDefine.EEditFlag.Appended, SV.Device.Common.CEnumDefine.EEditFlag.Deleted, SV.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) = True AndAlso i < lngIndx Then
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved first and put back
                                    ' afterwards. The destination's numbering stays unchanged,
                                    ' while every other written field, including EditFlag, comes
                                    ' from the source.
                                    Dim strAbbrNo As String = destList(arrayIndex(i)).AbbrNo
                                    ConvertItem(source, destList(arrayIndex(i)))
                                    destList(arrayIndex(i)).AbbrNo = strAbbrNo
                                    i = i + 1
                                End If

                        End Select
                    Next
                End If
            End If
            ' The count of rewritten slots is never more than lngIndx. Slots left over keep their
            ' earlier contents and flags.
            Return i
        End Function

        ''' <summary>
        ''' Decides by WhatIsMySendMode alone. The three fax variants give False, and every other
        ''' value gives True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As SV.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case SV.Device.Common.CEnumDefine.SendModeType.FAX, SV.Device.Common.CEnumDefine.SendModeType.SIPFAX, SV.Device.Common.CEnumDefine.SendModeType.IPADDRESSFAX
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is Nothing a new KM object is created,
        ''' and because dest is ByRef the caller's variable is set to it as well. A non-Nothing dest
        ''' is updated in place, so any field this method does not write keeps its old value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SV.Device.Address.CAbbr, ByRef dest As KM.Device.Address.CAbbr) As KM.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New KM.Device.Address.CAbbr
            End If


            With dest
                'Property
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only the permitted level comes from the
                ' source, so the source's group number is not carried over.
                .ReferLicence = New KM.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                'SendConfig
                With .SendConfiguration
                    ' The nested With blocks below write into sub-objects that dest already holds;
                    ' they are not created here, so they must exist on dest before the call.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'SendConfig - NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        'SendConfig - NotificationMode - EmailInfo
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'SendConfig - EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    'SendConfig - TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'SendConfig - AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'SendConfig - AddressInfo - EmailInfo
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'SendConfig - AddressInfo - FtpServerMode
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

                        'SendConfig - AddressInfo - SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'SendConfig - AddressInfo - BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'SendConfig - AddressInfo - PhoneNumber
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'SendConfig - AddressInfo - IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SendConfig - AddressInfo - SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'SendConfig - AddressInfo - IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'SendConfig - AddressInfo - WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        'SendConfig - AddressInfo
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME certificate fields are copied one by one into dest's existing
                        ' SmimeSetting, and SmimeData is copied alongside them.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                'Fax
                With .FaxConfiguration
                    ' Fax settings are copied even though both list methods filter out fax-type
                    ' entries. ConvertItem is Public and applies no send-mode check of its own.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Fax - FaxCommon
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' FaxConfiguration.FaxCommonMode.commLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' The check below calls Equals on the source Line string, so it
                            ' must not be Nothing. When neither value matches, CommLine
                            ' is not assigned, and a reused dest keeps its earlier value.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ''To fixing 28621(0003352)
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line).Equals("Line3") _
                            OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line).Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With


                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'Fax - FaxCommon - InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    'Fax - FaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend


                        'Fax - FaxSendMode - Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'Fax - FaxSendMode - Timer - TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'Fax - Ifax
                    With .IfaxMode

                        'Fax - Ifax - Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'Fax - Ifax - Capability - ResolutionCapability
                            With .ResolutionCapability
                                ' The source resolution flags are strings and the destination
                                ' flags are Booleans, so each one goes through ChengeBoolean; an
                                ' empty string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'Fax - Ifax - Capability - PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Fax - Ifax - Capability - Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With

                    End With
                End With

                'EditFlag
                .EditFlag = V612toV421.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The same object is returned and, through ByRef, also left in the caller's variable.
            ' EditFlag was set just above from the source flag through GetEditFlag, so a
            ' MoveCollection slot takes the source entry's mapped flag.
            Return dest
        End Function

        ''' <summary>
        ''' Treats an empty string as False and otherwise uses CBool: "True" gives True, "False"
        ''' gives False, and text that CBool cannot read raises InvalidCastException. In VB, Nothing
        ''' compares equal to "" here, so it also gives False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else : Return CBool(strParam)
            End If
        End Function

#Region "Compatibility"

        ''' <summary>
        ''' Converts every entry in source order with no send-mode filter, so fax-type entries are
        ''' kept, unlike in CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As SV.Device.Address.CAbbrCollection) As KM.Device.Address.CAbbrCollection
            Dim dest As New KM.Device.Address.CAbbrCollection

            For Each source As SV.Device.Address.CAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first, so any destination property the reflection copy leaves
        ''' untouched keeps its default. EditFlag is assigned after the copy, so the mapped source
        ''' flag is the value that remains.
        ''' </summary>
        Public Shared Function Convert(ByVal source As SV.Device.Address.CAbbr) As KM.Device.Address.CAbbr
            Dim dest As New KM.Device.Address.CAbbr

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = V612toV421.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class

End Namespace
