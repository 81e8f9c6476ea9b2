' Converts abbreviated-address entries from the V515s data objects into their V66 counterparts,
' either by explicit field-by-field copying in ConvertItem or by reflection in Convert.
' CreateCollection and MoveCollection both go through ConvertItem and first filter entries with
' IsEnableSendMode, so entries whose send mode is NotRegistered are dropped. CreateCollection
' builds a fresh V66 list. MoveCollection instead writes into slots of an existing V66 list that
' are already marked Appended or Modified, pairing them in order with changed source entries.
' Every conversion path finishes by mapping the source EditFlag through
' Common.CCommon.GetEditFlag.
Imports AbbrV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports AbbrV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports CommonV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports CommonV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V515stoV66.Address

    Public Class CAbbr
        ''' <summary>
        ''' convert Abbr List V515s to Abbr List V66
        ''' </summary>
        ''' <param name="sourceList">Abbr List V515s</param>
        ''' <returns>Abbr List V66</returns>
        Public Shared Function CreateCollection(ByVal sourceList As AbbrV515s.CAbbrCollection) As AbbrV66.CAbbrCollection
            ' Each qualifying source entry becomes a new V66 object, so the result's count can be
            ' smaller than sourceList's and its order follows sourceList.
            Dim destList As New AbbrV66.CAbbrCollection
            For Each item As AbbrV515s.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem allocate the destination object, which is
                    ' returned and added.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination slots were overwritten, and 0 when intStartIndex is past
        ''' the last item or no slot from intStartIndex onward is marked Appended or Modified. For
        ''' example, with destList of 5 items where only indexes 2 and 4 are Appended or Modified,
        ''' intStartIndex 2 gives slots {2, 4}; if sourceList has three changed, sendable entries,
        ''' the first two fill slots 2 and 4, the third is skipped and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As AbbrV515s.CAbbrCollection, _
                                            ByRef destList As AbbrV66.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Dim j As Integer
            ' Grown one element at a time with ReDim Preserve, so it holds the matching
            ' destination indexes in ascending order and its length equals intIndexArrayNums.
            Dim arrIndex() As Integer = Nothing
            Dim intIndexArrayNums As Integer = 0
            Dim intIndex As Integer = 0

            With destList
                ' Guards the scan; an intStartIndex at or beyond Count leaves destList untouched.
                If intStartIndex <= .Count - 1 Then
                    ' Group ABBR, Program ABBR指定NO.以降であれば、
                    ' 追加操作・上書き操作があるか確認します
                    For j = intStartIndex To .Count - 1
                        Select Case .Item(j).EditFlag
                            Case CommonV66.CEnumDefine.EEditFlag.Appended, _
                                 CommonV66.CEnumDefine.EEditFlag.Modified

                                ' Each match extends the array by one element and records the
                                ' index j.
                                ReDim Preserve arrIndex(intIndexArrayNums)
                                arrIndex(intIndexArrayNums) = j
                                intIndexArrayNums = intIndexArrayNums + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                    If intIndexArrayNums > 0 Then
                        ' 追加操作・上書き操作がある場合、新しいデータに
                        ' sourceListのコピーを取ります
                        For Each itemSource As AbbrV515s.CAbbr In sourceList
                            ' Source entries that are unchanged are skipped, so only Appended,
                            ' Deleted or Modified entries consume a destination slot, in source
                            ' order.
                            Select Case itemSource.EditFlag
                                Case CommonV515s.CEnumDefine.EEditFlag.Appended, _
                                     CommonV515s.CEnumDefine.EEditFlag.Deleted, _
                                     CommonV515s.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(itemSource) Then
                                        ' The target is not Nothing, so ConvertItem fills it in
                                        ' place, and fields it does not copy keep their current
                                        ' values. Once every slot is filled, the remaining items
                                        ' are not moved.
                                        If intIndex >= intIndexArrayNums Then Exit For
                                        ' The slot's existing V66 object is overwritten in place,
                                        ' including its EditFlag, which becomes the mapped flag of
                                        ' the source entry.
                                        ConvertItem(itemSource, .Item(arrIndex(intIndex)))
                                        intIndex = intIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' intIndex counts the slots filled, which is never more than intIndexArrayNums.
            Return intIndex
        End Function
        ''' <summary>
        ''' check enable send mode
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As AbbrV515s.CAbbr) As Boolean
            ' Only a NotRegistered send mode makes an entry unsendable; every other value counts
            ' as sendable.
            Select Case source.WhatIsMySendMode
                Case CommonV515s.CEnumDefine.SendModeType.NotRegistered, _
                    CommonV515s.CEnumDefine.SendModeType.NotRegistered, _
                    CommonV515s.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' convert Abbr V515s to Abbr V66
        ''' </summary>
        ''' <param name="source">Abbr V515s</param>
        ''' <returns>Abbr V66</returns>
        Public Shared Function ConvertItem(ByVal source As AbbrV515s.CAbbr, ByRef dest As AbbrV66.CAbbr) As AbbrV66.CAbbr
            ' With a non-Nothing dest the existing object is reused, so the caller's reference is
            ' unchanged and only the fields listed below are written.
            If dest Is Nothing Then
                dest = New AbbrV66.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object, so its previous contents in
                ' dest are discarded whatever the source holds.
                .ReferLicence = New AbbrV66.Parameter.CReferLicence
                ' UseReferLicence and ReferGroupNo are set to fixed values; only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, this sub-object and those nested below it are not recreated
                ' here, so dest must already hold them or the assignments fail.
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
                    ' Common
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' ECM-off wins over V34-modem-off: if the source has both IsEcmOFF and
                        ' IsV34ModemOFF True, dest ends with IsEcmOFF True and IsV34ModemOFF
                        ' False, so the two are never both True after conversion.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsV34ModemOFF = False
                        End If
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    ' Send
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
                    ' Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V515s resolution values are strings, and ChengeBoolean turns
                                ' each into the V66 Boolean flag.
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
                ' EditFlg                         
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False; any other string goes through CType, so "True" or "False"
        ''' parse, and text that cannot convert to Boolean throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
        ''' <summary>
        ''' convert Abbr List V515s to Abbr List V66
        ''' </summary>
        ''' <param name="sourceList">Abbr List V515s</param>
        ''' <returns>Abbr List V66</returns>
        Public Shared Function Convert(sourceList As AbbrV515s.CAbbrCollection) As AbbrV66.CAbbrCollection
            ' Unlike CreateCollection, this converts every entry with no send-mode filter, so the
            ' result has the same count and order as sourceList.
            Dim destList As New AbbrV66.CAbbrCollection
            For Each item As AbbrV515s.CAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' convert Abbr V515s to Abbr V66
        ''' </summary>
        ''' <param name="source">Abbr V515s</param>
        ''' <returns>Abbr V66</returns>
        Shared Function Convert(source As AbbrV515s.CAbbr) As AbbrV66.CAbbr
            Dim dest As New AbbrV66.CAbbr
            ' Defaults are applied first so that members the reflection transfer does not set keep
            ' the V66 default values.
            dest.SetDefault(True)
            ' Values are copied by CTransferByReflection instead of the explicit field list used
            ' by ConvertItem, so the fixed ReferLicence values and the ECM/V34 adjustment are not
            ' applied on this path.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' EditFlag is set after the transfer so that it always holds the mapped flag, whatever
            ' the reflection copy wrote into it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
