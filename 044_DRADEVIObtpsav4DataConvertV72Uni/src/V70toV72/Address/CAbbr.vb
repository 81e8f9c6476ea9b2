' Converts address-book abbreviation entries from the V70 data objects to their V72 counterparts,
' either one entry at a time or as whole collections. ConvertItem maps each V72 field by hand from
' the matching V70 field and fixes some reference-licence values. CreateCollection and
' MoveCollection use ConvertItem, after IsEnableSendMode filters out entries whose send mode is
' NotRegistered. MoveCollection writes converted entries into existing V72 slots that are flagged
' Appended or Modified, filling them in order. The two Convert overloads take a different route:
' they apply defaults, then copy same-named properties by reflection, and they keep every source
' entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V70toV72.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V72 collection holding only the entries whose send mode passes
        ''' IsEnableSendMode, keeping source order. An empty source, or one whose entries are all
        ''' NotRegistered, yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As DataObjectV72.Device.Address.CAbbrCollection = _
                New DataObjectV72.Device.Address.CAbbrCollection()
            For Each element As DataObjectV70.Device.Address.CAbbr In sourceList
                ' NotRegistered entries are dropped here, so the result can be shorter than the
                ' source and positions need not line up.
                If (IsEnableSendMode(element) = False) Then
                    Continue For
                Else
                End If
                ' Passing Nothing makes ConvertItem create a fresh V72 object, and its return
                ' value is what gets added.
                destList.Add(ConvertItem(element, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V72 entries in place and returns how many it filled. It first
        ''' collects the indices of destination entries, from intStartIndex onward, that are flagged
        ''' Appended or Modified. Eligible source entries then fill those slots in order. Example:
        ''' destList has 5 items, intStartIndex is 2, and items 2 and 4 are Appended/Modified, so
        ''' SearchIndices becomes {2, 4}. With three eligible source entries, the first two are
        ''' written into slots 2 and 4 and the third stops the loop, so the result is 2. If
        ''' intStartIndex &gt;= destList.Count, no slot is found and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Set default
            Dim SearchIndices As Integer() = Nothing
            ' Number of usable destination slots found. It is also the upper bound for the move
            ' loop below.
            Dim SearchCount As Integer = 0
            ' Counts the slots filled so far. It doubles as the position in SearchIndices of the
            ' next slot to fill.
            Dim intMoveCount As Integer = 0
            ' Set Flag
            Dim intEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Set 'Enable' data list
            If intStartIndex < destList.Count Then
                ' Only indices from intStartIndex to the end are scanned, so entries before
                ' intStartIndex are never overwritten.
                For i As Integer = intStartIndex To destList.Count - 1
                    intEditFlag = destList.Item(i).EditFlag
                    If intEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse intEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' Grows the array by one element and keeps earlier contents, so after the
                        ' loop it holds exactly SearchCount indices in ascending order.
                        ReDim Preserve SearchIndices(SearchCount)
                        SearchIndices(SearchCount) = i
                        SearchCount += 1
                    End If
                Next i
            End If
            ' Se 'Other' data list
            If SearchCount > 0 Then
                Dim destElement As DataObjectV72.Device.Address.CAbbr
                For Each element As DataObjectV70.Device.Address.CAbbr In sourceList
                    ' Only source entries flagged Registered, Deleted or Modified are considered.
                    ' Any other flag falls to Case Else and the entry is skipped without using up
                    ' a slot.
                    Select Case element.EditFlag
                        Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' there is not in SearchIndices
                            If IsEnableSendMode(element) = False Then
                                ' A NotRegistered entry is skipped without consuming a destination
                                ' slot.
                                Continue For
                            Else
                                ' Stops once every collected slot has been filled. Any remaining
                                ' source entries are not converted.
                                If intMoveCount >= SearchCount Then Exit For
                                ' The existing destination object is reused. ConvertItem writes
                                ' onto it, so fields ConvertItem does not assign keep their
                                ' previous values.
                                destElement = destList.Item(SearchIndices(intMoveCount))
                                ' Set DestList
                                ConvertItem(element, destElement)
                                ' Stores the possibly updated reference back into the same slot.
                                destList.Item(SearchIndices(intMoveCount)) = destElement
                                intMoveCount += 1
                            End If
                        Case Else
                    End Select
                Next
            End If
            ' Set return value
            Return intMoveCount
        End Function

        ''' <summary>
        ''' Returns False only when the entry's send mode is NotRegistered and True for every other
        ''' mode. Both collection builders use this result to decide whether an entry is copied.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV70.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV70.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV70.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV70.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    ' not copy
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Fills dest from source by explicit field-by-field assignment. When dest is Nothing, a
        ''' new object is created and, because dest is ByRef, handed back to the caller's variable;
        ''' the same object is also returned. SetDefault is not called here, so fields not assigned
        ''' below keep whatever dest already held, or the constructor's values for a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV72.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            Else
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced by a new object, so a reused dest loses its
                ' previous reference-licence settings.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                ' Adjust value
                'Refer Licence
                .ReferLicence.UseReferLicence = "Level"
                ' Only the level is taken from the source. UseReferLicence is fixed to "Level" and
                ' ReferGroupNo to "0" for every converted entry.
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' The nested With blocks copy each send-configuration setting one by one,
                ' including credentials and S/MIME data, into the matching V72 member.
                With .SendConfiguration
                    ' SendGroup
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    ' TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        ' S/MIME Setting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize    'S/MINE No.5
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' S/MIME Data
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FaxConfiguration
                With .FaxConfiguration
                    With .NetworkFaxMode
                        'Model
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        'FaxServer/V34MODEMOFF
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
                    ' IfaxMode
                    With .IfaxMode
                        ' Capability
                        With .Capability
                            ' IfaxCapability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' ResolutionCapability
                            With .ResolutionCapability
                                ' The V70 resolution flags are strings, while V72 expects
                                ' Booleans, so each one goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' Edit flag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The same object is returned as the one written to the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' Turns a V70 string flag into a Boolean. An empty string, or Nothing, since VB compares
        ''' Nothing equal to "", gives False. Any other value goes through CBool: "True" gives True,
        ''' "0" gives False and "1" gives True, while text CBool cannot parse raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function
        '--------------------------------------------------------
        ' convert from Release 7.0 to  Release 7.2
        '--------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection) As DataObjectV72.Device.Address.CAbbrCollection
            ' Create toObj
            Dim destList As New DataObjectV72.Device.Address.CAbbrCollection

            'Convert
            For Each element As DataObjectV70.Device.Address.CAbbr In sourceList
                ' Unlike CreateCollection, every source entry is converted, NotRegistered ones
                ' included, and the result has the same count and order as the source.
                destList.Add(Convert(element))
            Next

            'Set return value
            Return destList

        End Function

        ''' <summary>
        ''' Converts one entry generically. SetDefault(True) first gives dest its default values,
        ''' CTransferByReflection.Transfer then copies values from source onto dest, and EditFlag is
        ''' set last, so the V72 flag always comes from CCommon.GetEditFlag whatever the transfer
        ''' wrote.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CAbbr) As DataObjectV72.Device.Address.CAbbr
            ' Create toObj
            Dim dest As DataObjectV72.Device.Address.CAbbr _
                = New DataObjectV72.Device.Address.CAbbr

            ' Set default
            dest.SetDefault(True)

            ' Convert same value
            CTransferByReflection.Transfer(source, CObj(dest))

            ' Edit flag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'Set return value
            Return dest
        End Function
    End Class
End Namespace
