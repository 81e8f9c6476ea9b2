' Converts V63 abbreviated-address entries into V66 ones along two paths. CreateCollection and
' MoveCollection copy field by field through ConvertItem and keep only entries that
' IsEnableSendMode accepts. CreateCollection builds new objects, while MoveCollection writes into
' existing destination entries flagged Appended or Modified. Convert instead starts from V66
' defaults and copies through CTransferByReflection, with no send-mode filter. Every path maps the
' edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V63toV66.Common

Namespace V63toV66.Address
    Public Class CAbbr

#Region "Shared(static)Function"

        ''' <summary>
        ''' Create List of Target version object to Destination version object.
        ''' </summary>
        ''' <param name="sourceList">Unity data object. type V63.Address.CAbbrCollection.</param>
        ''' <returns>Unity dataObject. type V66.Address.CAbbrCollection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection

            ' Source order is kept and filtered-out entries leave no gap, so four source items
            ' with one NotRegistered yield a three-item list; an empty source gives an empty
            ' collection.
            Dim destCAbbrLIst As New DataObjectV66.Device.Address.CAbbrCollection()

            For Each cAbbr As DataObjectV63.Device.Address.CAbbr In sourceList
                If IsEnableSendMode( _
                    cAbbr) = True Then

                    ' Nothing is passed for dest, so ConvertItem creates each V66 object and the
                    ' returned reference is what gets added.
                    destCAbbrLIst.Add(ConvertItem(cAbbr, _
                        Nothing))
                End If 'isEnableSendMode
            Next
            Return destCAbbrLIst
        End Function 'CreateCollection

        ''' <summary>
        ''' Move List of Target version object to Destination version object.
        ''' </summary>
        ''' <param name="sourceList">Unity data object. type V63.Address.CAbbrCollection.</param>
        ''' <param name="destList">Unity dataObject. type V66.Address.CAbbrCollection.</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Counts source items written into slots and is the return value; as an unassigned
            ' Integer it starts at 0.
            Dim intBT10630Counter As Integer
            ' Holds the destList indexes of the slots that may be overwritten, in ascending order;
            ' it stays Nothing when no slot qualifies, which the intIndex > 0 check guards against
            ' below.
            Dim aryBT10630 As Integer() = Nothing
            Dim intIndex As Integer = 0

            ' A start index past the last entry skips all work and returns 0. Example: five
            ' destination entries, start 1, and flags at indexes 1 to 4 of Appended, Registered,
            ' Modified, Appended give slots {1, 3, 4}; the first three eligible source items fill
            ' those slots and 3 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For intCnt As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intCnt).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select 'editflag
                    ' The array grows by one element per qualifying slot and keeps its earlier
                    ' entries.
                    ReDim Preserve aryBT10630(intIndex)
                    aryBT10630(intIndex) = intCnt
                    intIndex = intIndex + 1
                Next
                '(intCnt = intStartIndex To destList.Count - 1)
                If intIndex > 0 Then
                    ' A source item must pass both the edit-flag check and the send-mode check to
                    ' use a slot. If fewer items qualify than there are slots, the trailing slots
                    ' keep their old contents and the return value is below intIndex.
                    For Each cAbbr As DataObjectV63.Device.Address.CAbbr In sourceList
                        Select Case cAbbr.EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                                'OK

                            Case Else
                                'skip
                                Continue For
                        End Select

                        If IsEnableSendMode(cAbbr) = True Then
                            ' The slot object is overwritten in place. Once every slot is
                            ' filled, the remaining items are not moved.
                            If intBT10630Counter >= intIndex Then Exit For
                            ' The slot already holds an object, so ConvertItem writes into it
                            ' instead of creating a new one.
                            ConvertItem(cAbbr, _
                                        destList(aryBT10630(intBT10630Counter)))
                            intBT10630Counter = intBT10630Counter + 1
                        End If 'isEnableSendMode
                    Next
                    'next(cAbbr)
                End If '(intIndex > 0)
            End If '(intStartIndex <= destList.Count - 1)
            ' The caller learns how many source items were placed; this is 0 when no slot
            ' qualifies or no source item passes both checks.
            Return intBT10630Counter
        End Function 'MoveCollection

        ''' <summary>
        '''  IsEnableSendMode has to be set V66.AdressBook data.
        ''' </summary>
        ''' <param name="source">Unity data object. type V63.Address.CAbbr.</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV63.Device.Address.CAbbr) _
            As Boolean
            ' Only NotRegistered excludes an entry; every other send mode counts as sendable.
            Select Case source.WhatIsMySendMode
                Case DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    'Exclude Key
                Case Else
                    Return True
            End Select 'WhatISMySendingMode
        End Function 'IsEnableSendMode

        ''' <summary>
        ''' Copies one entry field by field into dest, creating it when dest is Nothing. Because
        ''' dest is ByRef, the caller's variable then refers to the new object, and the same
        ''' reference is also returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse


                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced rather than filled. Only the level comes from the
                ' source, while UseReferLicence is fixed to "Level" and ReferGroupNo to "0"
                ' whatever the V63 values were.
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here on, the nested objects already on dest are written into, not replaced,
                ' so any of their members not listed here keep their current values.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With 'EmailMode
                    End With 'NorificationMode

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With 'EmailInfo

                    ' The target address type is copied alongside every per-mode block below; all
                    ' the mode blocks are filled whichever type is selected.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With 'EmailMode

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With 'FtpServerMode

                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With 'SmbMode

                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With 'BoxMode

                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With 'FaxMode

                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With 'IfaxMode

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With 'SipFaxMode

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With 'IPAddressFaxMode

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With 'WebDavMode

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, copied separately
                        ' from the top-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData is assigned as a whole rather than member by member like
                        ' SmimeSetting above.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With 'AddressInfo
                End With 'SendConfiguration

                With .FaxConfiguration
                    '<MFPP#3674><MFPP#2595><<MFPP#3596>>
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With 'CommLine

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With 'InOutSide

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With 'FaxCommonMode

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
                            End With 'TimeAccessValue
                        End With 'Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With 'FaxSendMode

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V63 holds each resolution flag as a string and V66 as a Boolean;
                                ' ChengeBoolean maps an empty string to False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With 'ResolutionCapability

                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With 'PaperCapability

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With 'Compression
                        End With 'Capability
                    End With 'IfaxMode

                End With 'FaxConfiguration

                ' The edit flag is translated from the V63 enum to the V66 one, so a slot
                ' overwritten by MoveCollection takes the source item's flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With 'dest

            Return dest
        End Function

        ''' <summary>
        ''' Check IsEnable[True/False]. Return bool value.
        ''' </summary>
        ''' <param name="strParam">Boolean value. "True or False"</param>
        ''' <returns>Boolean value. "True or False"</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string is returned as False before CBool, which would raise
            ' InvalidCastException on it. Other text CBool cannot parse still raises that
            ' exception, while "True", "False" and numeric strings convert.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function 'ChengeBoolean
#End Region 'Shared(static)Function

#Region "Convert(...)"
        ''' <summary>
        ''' Convert CAbbrCollection from V63 to V66.
        ''' </summary>
        ''' <param name="sourceList">Unity data object. type V63.Address.CAbbrcollection.</param>
        ''' <returns>Unity dataObject. type V66.Address.CAbbrCollection.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) _
         As DataObjectV66.Device.Address.CAbbrCollection
            Dim destList As DataObjectV66.Device.Address.CAbbrCollection = _
             New DataObjectV66.Device.Address.CAbbrCollection

            ' Every source item is converted regardless of its send mode or edit flag, unlike in
            ' CreateCollection.
            For Each abbrV63 As DataObjectV63.Device.Address.CAbbr In sourceList
                destList.Add(Convert(abbrV63))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Convert CAbbr from V63 to V66
        ''' </summary>
        ''' <param name="source">Unity dataObject for V63. type V63.Address.CAbbr.</param>
        ''' <returns>Unity dataOBject for V66. type CAbbr.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CAbbr) _
         As DataObjectV66.Device.Address.CAbbr
            Dim destAbbr As DataObjectV66.Device.Address.CAbbr = _
             New DataObjectV66.Device.Address.CAbbr()

            'Set Default 
            destAbbr.SetDefault(True)

            Call CTransferByReflection.Transfer(source, CObj(destAbbr))
            ' EditFlag is set after the transfer, so its final value always comes from
            ' CCommon.GetEditFlag.
            destAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destAbbr
        End Function
#End Region 'Convert(...)

    End Class
End Namespace
