' Converts V30 address-book abbreviation entries into V613 ones, either as a new collection or by
' overwriting chosen slots of an existing V613 collection. Both collection paths pass each source
' entry through IsEnableSendMode, skipping entries whose send mode is NotRegistered, and hand each
' remaining entry to ConvertItem, which copies the fields one by one. CreateCollection passes
' Nothing, so ConvertItem builds a fresh object. MoveCollection passes an existing destination
' slot, so that object is filled in place. The V613 edit flag of each converted entry comes from
' the V30 flag, set as the last step of ConvertItem.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

#Region "CAbbr"
Namespace V30toV613.Address
Public Class CAbbr
#Region "CreateCollection"
    ''' <summary>
    ''' Create an AbbrCollection(V613)
    ''' </summary>
    ''' <param name="sourceList">List of CAbbr(V30)</param>
    ''' <returns> List of CAbbr(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) _
    As DataObjectV613.Device.Address.CAbbrCollection
        ' The result starts empty, so an empty source, or one where every entry is NotRegistered,
        ' yields an empty collection rather than Nothing.
        Dim oDest As New DataObjectV613.Device.Address.CAbbrCollection

        For Each oAbbr As DataObjectV30.Device.Address.CAbbr In sourceList
            ' Filtered entries are dropped rather than converted, so the result can be shorter
            ' than sourceList and its positions need not line up with the source.
            If IsEnableSendMode(oAbbr) = True Then
                ' Passing Nothing makes ConvertItem allocate a new V613 entry, so no existing
                ' object is reused on this path.
                oDest.Add(ConvertItem(oAbbr, Nothing))
            End If
        Next

        Return oDest
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' destList replace sourceList
    ''' </summary>
    ''' <param name="sourceList">List of CAbbr(V30)</param>
    ''' <param name="destList">List of CAbbr(V613)</param>
    ''' <param name="intStartIndex">The initial value of index</param>
    ''' <returns>The number of destList's items</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
                                   ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, _
                                     ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim oAbbr As DataObjectV30.Device.Address.CAbbr
        ' Holds the indices of destination slots that may be overwritten. It stays Nothing when no
        ' slot qualifies, and the intCount check below keeps it from being read in that case.
        Dim intIndexArray() As Integer = Nothing
        Dim intCount As Integer = 0
        ' Counts the source entries actually written; this count, not destList.Count, is what the
        ' method returns.
        Dim intDestCount As Integer = 0

        ' Nothing is changed and 0 is returned unless intStartIndex is below destList.Count.
        ' For example, with 5 items, start index 3 scans items 3 and 4, while start index 4 scans
        ' item 4 only.
        If intStartIndex < destList.Count Then
            For i = intStartIndex To destList.Count - 1
                ' Only slots flagged Delete or Update are open for reuse, and slots with any other
                ' flag are left as they are. For example, flags Same, Delete, Add, Update, Delete
                ' at indices 0 to 4 with start index 1 collect indices 1, 3 and 4, so intCount
                ' becomes 3.
                Select Case destList(i).EditFlag
                    Case EEditFlag.Delete, EEditFlag.Update
                        ' The array grows by one element per hit, so after the scan it holds
                        ' exactly intCount indices in ascending order.
                        ReDim Preserve intIndexArray(intCount)
                        intIndexArray(intCount) = i
                        intCount += 1
                End Select
            Next

            If intCount > 0 Then
                ' Qualifying source entries (Add, Same or Delete, and not filtered out by send
                ' mode) fill the collected slots in source order. Entries beyond the slots found
                ' are not moved.
                For Each oAbbr In sourceList
                    Select Case oAbbr.EditFlag
                        Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If IsEnableSendMode(oAbbr) = True Then
                                ' The limit check sits after the send-mode filter, so a
                                ' NotRegistered entry never uses up a slot. Once every collected
                                ' slot is filled the loop stops; in the example above only the
                                ' first three qualifying source entries are moved.
                                If intDestCount >= intCount Then Exit For
                                ' The V613 object already in the slot is overwritten field by
                                ' field, including its edit flag. Afterwards its flag follows the
                                ' source entry rather than the Delete or Update that made the slot
                                ' eligible.
                                ConvertItem(oAbbr, destList(intIndexArray(intDestCount)))
                                intDestCount += 1
                            End If
                    End Select
                Next
            End If
        End If

        ' Returns 0 when no slot qualified or no source entry passed the filters, and otherwise a
        ' value no larger than intCount.
        Return intDestCount
    End Function
#End Region

#Region "IsEnableName"
    ''' <summary>
    ''' Check this sendMode which is effective
    ''' </summary>
    ''' <param name="source">destList's item(V30)</param>
    ''' <returns>If return value is true mean effective, false mean invalid</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV30.Device.Address.CAbbr) As Boolean
        ' Only a NotRegistered result from WhatIsMySendMode makes an entry ineligible; every other
        ' value makes it eligible.
        Select Case source.WhatIsMySendMode()
            Case _
            DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
            DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Convert CAbbr(V30) to CAbbr(V613)
    ''' </summary>
    ''' <param name="source">CAbbr(V30)</param>
    ''' <param name="dest">CAbbr(V613)</param>
    ''' <returns>CAbbr(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
        ' Because dest is ByRef, a newly created object reaches the caller's variable as well as
        ' the return value, so a caller passing a Nothing variable ends up holding the new entry.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.Address.CAbbr
        End If

        ' The nested With blocks write into sub-objects of dest such as SendConfiguration and
        ' FaxConfiguration without creating them. Each of these must already exist on dest, or a
        ' NullReferenceException is raised.
        With dest
            'CAbbr
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse

            ''V43 add 
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' Unlike the other sub-objects, ReferLicence is always replaced with a new instance,
            ' so anything previously set on dest's ReferLicence is discarded.
            .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence
            ' UseReferLicence and ReferGroupNo get fixed strings whatever the source holds; only
            ' ReferPossibleLevel is taken from the V30 entry.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'CSendConfiguration
            With .SendConfiguration
                ' Send settings, including the FTP and SMB user names and passwords, are copied as
                ' stored, with no transformation between versions.
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With

                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'CAddressInfo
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
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    Dim oWebDav As DataObjectV613.Device.Address.Parameter.CWebDavMode = .WebDavMode
                End With
            End With

            'FaxConfiguration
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
                With .IfaxMode.Capability
                    ' The Ifax capability and resolution values go through CCommon.ChengeBoolean
                    ' to fill the V613 Is-prefixed flags. The paper width and compression flags
                    ' below are copied straight across.
                    .IsIfaxCapability = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                    With .ResolutionCapability
                        .IsResol200_100 = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                        .IsResol200_200 = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                        .IsResol300_300 = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                        .IsResol400_400 = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                        .IsResol600_600 = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' The two versions use separate EEditFlag enums, so the V30 flag is translated through
            ' CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = DataConvertV613.UnityToUnity.V30toV613.Common.CCommon.GetEditFlag(source.EditFlag)
        End With


        Return dest
    End Function
#End Region
End Class
End Namespace
#End Region
