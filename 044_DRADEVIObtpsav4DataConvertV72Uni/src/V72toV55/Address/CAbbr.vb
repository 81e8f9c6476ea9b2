' Maps V72 speed-dial entries onto the V55 model along two paths. CreateCollection and
' MoveCollection use ConvertItem, a field-by-field copy that drops entries IsEnableSendMode
' rejects and rewrites the licence settings. The Convert overloads instead start from SetDefault
' values, copy by reflection through CTransferByReflection and keep every entry. MoveCollection
' writes into an existing V55 list in place, reusing slots flagged Appended or Deleted at or after
' a start index while keeping each slot's own AbbrNo. Every path ends by mapping the V72 edit flag
' through CCommon.GetEditFlag, so the V55 entry carries the V72 edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV55.Common

Namespace V72toV55.Address
''' <summary>
''' Converts V72 speed-dial entries into the V55 model, either into new entries or into existing
''' slots of a V55 list.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V55 list in source order from the field-by-field ConvertItem copy, leaving out
    ''' entries whose send mode is NotRegistered. An empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As CAbbrCollection
        Dim result As New CAbbrCollection
        For Each source As DataObjectV72.Device.Address.CAbbr In sourceList
            ' Calling ConvertItem without a destination makes it allocate a fresh V55 entry for
            ' each kept source.
            If IsEnableSendMode(source) Then result.Add(ConvertItem(source))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Overwrites reusable slots of destList with converted V72 entries and returns how many were
    ''' written. Slots are taken in index order and sources in list order, so the first qualifying
    ''' source fills the first slot. For example, take destList.Count 6, start 2, slots 2 and 4
    ''' flagged Appended or Deleted, and three qualifying sources. The first two fill slots 2 and 4,
    ''' the third stops the loop, and the function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        ' Holds the indexes of the reusable slots in ascending order. It stays Nothing until the
        ' first one is found and ends with exactly count elements.
        Dim keys() As Integer = Nothing
        Dim count As Integer = 0
        Dim idx As Integer = 0

        ' Nothing is written when the start index is beyond the last index. For example, with
        ' Count 5 a start of 5 returns 0.
        If intStartIndex >= destList.Count Then Return 0

        ' Only the slot's EditFlag decides reuse. A slot with any flag other than Appended or
        ' Deleted is left untouched by this call.
        For i = intStartIndex To destList.Count - 1
            Select Case destList.Item(i).EditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' Grows the array by one element per hit while keeping the earlier indexes, so
                    ' keys(count) is always the next free position.
                    ReDim Preserve keys(count)
                    keys(count) = i
                    count += 1
            End Select
        Next

        ' With no reusable slot the source list is not read at all, and nothing in destList
        ' changes.
        If count <= 0 Then Return 0


        ' Once every collected slot is filled, the remaining convertible Add, Update
        ' and Delete sources are not moved.
        For Each source As DataObjectV72.Device.Address.CAbbr In sourceList
            ' Sources flagged Appended, Modified or Deleted are the only candidates. Any other
            ' flag is skipped without using a slot.
            Select Case source.EditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' A source whose send mode is NotRegistered is skipped as well, and it
                    ' likewise consumes no slot.
                    If IsEnableSendMode(source) Then
                        ' The slot check sits inside the send-mode test, so the loop only stops
                        ' when one more convertible source appears. If the sources run out first,
                        ' the remaining slots keep their old contents and the return value is
                        ' below count.
                        If idx >= count Then Exit For
                        ' ConvertItem overwrites the entry's AbbrNo with the source's, so the
                        ' slot's own number is saved here and put back afterwards. Every other
                        ' mapped field, including the edit flag, comes from the source.
                        Dim strAbbrNo As String = destList.Item(keys(idx)).AbbrNo
                        ConvertItem(source, destList.Item(keys(idx)))
                        ' Restoring it keeps the slot's number stable in destList. Only the
                        ' top-level AbbrNo is restored, not SendConfiguration.AddressInfo.AbbrNo.
                        destList.Item(keys(idx)).AbbrNo = strAbbrNo
                        idx += 1
                    End If
            End Select
        Next

        ' idx equals the number of slots written, from 0 up to count.
        Return idx

    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
    ''' value. CreateCollection and MoveCollection use it to decide which sources are converted.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Copies every mapped field of a V72 entry into dest and returns dest. When dest is Nothing a
    ''' new V55 entry is created, and because the parameter is ByRef, a caller that passes a
    ''' variable also gets that new object back in it. An existing dest is changed in place, and any
    ''' field not assigned here keeps its previous value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, _
                                 Optional ByRef dest As DataObjectV55.Device.Address.CAbbr = Nothing) As DataObjectV55.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DataObjectV55.Device.Address.CAbbr()

        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            'ReferLicence
            .ReferLicence = New Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                'SendConfiguration-NotificationMode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                End With
                'SendConfiguration-EmailInfo
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                'SendConfiguration-TargetAddressType
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                'SendConfiguration-AddressInfo
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    'SendConfiguration-AddressInfo-EmailMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    'SendConfiguration-AddressInfo-FtpServerMode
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
                    'SendConfiguration-AddressInfo-SmbMode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    'SendConfiguration-AddressInfo-BoxMode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    'SendConfiguration-AddressInfo-FaxMode
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    'SendConfiguration-AddressInfo-IfaxMode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    'SendConfiguration-AddressInfo-SipFaxMode
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'SendConfiguration-AddressInfo-IPAddressFaxMode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    'SendConfiguration-AddressInfo-WebDavMode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' Inside the AddressInfo block, .AbbrNo and .GroupAbbrNo are the address-info
                    ' numbers, separate from the entry-level AbbrNo set at the top.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'SendConfiguration-AddressInfo-SmimeSetting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With
            'FaxConfiguration
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'FaxConfiguration-FaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    'FaxConfiguration-FaxCommonMode-CommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    'FaxConfiguration-FaxCommonMode-InOutSide
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                'FaxConfiguration-FaxSendMode
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    'FaxConfiguration-FaxSendMode-Timer
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        'FaxConfiguration-FaxSendMode-Timer-TimeAccessValue
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With

                    End With

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                'FaxConfiguration-IfaxMode
                With .IfaxMode
                    'FaxConfiguration-IfaxMode-Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'FaxConfiguration-IfaxMode-Capability-ResolutionCapability
                        With .ResolutionCapability
                            ' The V72 resolution flags are strings and the V55 ones are Boolean,
                            ' so each goes through ChengeBoolean.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'FaxConfiguration-IfaxMode-Capability-PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        'FaxConfiguration-IfaxMode-Capability-Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With

            End With

            ' Assigned last, so the converted edit flag overrides whatever a reused dest held. In
            ' MoveCollection this is what makes a reused slot carry the source's edit state.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With


        ' This is the same object as dest, so callers may use either the return value or the ByRef
        ' argument.
        Return dest

    End Function
    ''' <summary>
    ''' Turns the V72 string resolution flags into Booleans. An empty string gives False without
    ''' parsing. Anything else goes through CBool, so "True" or "False" in any letter case and
    ''' numeric text work ("0" gives False, "1" gives True), while other text throws
    ''' InvalidCastException out of ConvertItem.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
    ''' <summary>
    ''' Reflection-based list conversion: every source entry is converted and added in order, with
    ''' no send-mode filter, unlike CreateCollection.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As CAbbrCollection

        Dim result As New CAbbrCollection
        For Each source As DataObjectV72.Device.Address.CAbbr In sourceList
            result.Add(Convert(source))
        Next
        Return result

    End Function

    ''' <summary>
    ''' Builds a new entry from defaults and then lets CTransferByReflection copy matching data from
    ''' the V72 object. This method itself never sets the licence values the way ConvertItem does.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
        Dim result As New DataObjectV55.Device.Address.CAbbr
        ' SetDefault runs before the transfer, so whatever Transfer writes overrides the defaults
        ' and whatever it leaves alone keeps them.
        result.SetDefault(True)

        ' Transfer is handed the entry through an Object variable that refers to the same
        ' instance, so its changes show up in result.
        Dim target As Object = result
        CTransferByReflection.Transfer(source, target)

        ' Set after the transfer, so the mapped V55 edit flag is what the entry ends with,
        ' whatever Transfer did to that property.
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return result
    End Function
End Class
End Namespace
