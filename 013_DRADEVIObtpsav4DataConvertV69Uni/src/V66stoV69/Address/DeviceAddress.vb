' Converts address-book data from the V66s model to the V69 model for abbreviated-dial entries,
' group entries and program keys. CAbbr has two explicit-copy paths through ConvertItem:
' CreateCollection builds a new list, and MoveCollection overwrites chosen entries of an existing
' V69 list. Both skip entries whose send mode is IP-address fax, SIP fax or not registered. The
' Convert overloads of CAbbr and CProgramKey start from a defaulted V69 object and leave field
' copying to CTransferByReflection.Transfer, while CGroupAbbr copies its fields by hand. Every
' conversion ends by mapping EditFlag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.SmbSettingInformation

Imports v4 = DRADEVIO.bt.psa.v4

Namespace V66stoV69.Address
''' <summary>
''' All members are Shared and keep no state, so the call order between them does not matter.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V69 list that keeps source order and leaves out entries rejected by
    ''' IsEnableSendMode. For example, a source of three entries where the second is a SIP fax
    ''' yields a two-item list.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As CAbbrCollection) As v4.DataObjectV69.Device.Address.CAbbrCollection
        Dim retList As New v4.DataObjectV69.Device.Address.CAbbrCollection

        For Each [cObj] As v4.DataObjectV66s.Device.Address.CAbbr In sourceList
            If Not IsEnableSendMode([cObj]) Then
                Continue For
            End If
            ' Passing Nothing makes ConvertItem allocate a fresh V69 entry, so no two list items
            ' share an object.
            retList.Add(ConvertItem([cObj], Nothing))
        Next

        Return retList
    End Function

    ''' <summary>
    ''' Reuses existing destination slots instead of adding entries. Slots are indexes from
    ''' intStartIndex to the end whose EditFlag is Modified or Registered. Sendable source entries
    ''' flagged Appended, Modified or Deleted fill those slots in order, and the return value is how
    ''' many were filled. Example: destList has 5 items, intStartIndex is 2, and items 2 and 4
    ''' qualify, so s becomes {2, 4}. If three source entries qualify, the first two overwrite items
    ''' 2 and 4, the third is dropped, and the function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As CAbbrCollection, ByRef destList As v4.DataObjectV69.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
        Dim iTemp As Integer
        Dim intArrIndex As Integer = 0
        Dim int配列カウント As Integer = 0
        Dim s As Integer() = Nothing

        With destList
            ' Nothing is written and 0 is returned unless intStartIndex is below Count.
            If intStartIndex <= (.Count - 1) Then
                For iTemp = intStartIndex To .Count - 1
                    If .Item(iTemp).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified OrElse .Item(iTemp).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' The array grows by one element for each qualifying slot. It stays
                        ' Nothing when no slot qualifies, which the intArrIndex check below guards
                        ' against.
                        ReDim Preserve s(intArrIndex)
                        s(intArrIndex) = iTemp
                        intArrIndex += 1
                    End If
                Next

                If intArrIndex > 0 Then
                    Dim c As v4.DataObjectV66s.Device.Address.CAbbr
                    For Each c In sourceList
                        If c.EditFlag = v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended OrElse c.EditFlag = v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified OrElse c.EditFlag = v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            ' The counter check stops writing once every collected slot is used,
                            ' so surplus source entries are silently ignored.
                            If IsEnableSendMode(c) AndAlso int配列カウント < intArrIndex Then
                                ' The slot's entry is not Nothing, so ConvertItem writes over its
                                ' fields in place rather than creating a new object.
                                ConvertItem(c, .Item(s(int配列カウント)))

                                int配列カウント += 1
                            End If
                        End If
                    Next
                End If
            End If

        End With

        ' Equals the number of slots overwritten. It is 0 when there are no slots or no qualifying
        ' source entries.
        Return int配列カウント
    End Function

    ''' <summary>
    ''' Treats every send mode as convertible except IP-address fax, not registered and SIP fax.
    ''' </summary>
    Private Shared Function IsEnableSendMode(source As v4.DataObjectV66s.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.IPAddressFax, v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV66s.Device.Common.CEnumDefine.SendModeType.SipFax
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Copies fields one by one from the V66s entry into dest and allocates dest only when it is
    ''' Nothing. The result is returned and is also visible through the ByRef argument. Nested
    ''' objects such as SendConfiguration, FaxConfiguration and SmimeSetting are written through
    ''' their existing instances. They must therefore already exist on dest; only ReferLicence is
    ''' replaced with a new object.
    ''' </summary>
    Public Shared Function ConvertItem(source As v4.DataObjectV66s.Device.Address.CAbbr, ByRef dest As v4.DataObjectV69.Device.Address.CAbbr) As v4.DataObjectV69.Device.Address.CAbbr
        If dest Is Nothing Then dest = New v4.DataObjectV69.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name()
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The referral licence does not follow the source's mode or group. It is rebuilt as
            ' "Level" with group "0", and only the permitted level is copied.
            .ReferLicence = New v4.DataObjectV69.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo()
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
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo()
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
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo()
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
                    ' The S/MIME sub-object of dest is filled field by field rather than assigned
                    ' as a whole.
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
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable()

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
                            ' These source resolution flags are strings, so each is turned into a
                            ' Boolean by ChengeBoolean. An empty value reads as False.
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

            ' Set last so the mapped flag reflects the source entry's edit state. The V66s and V69
            ' flag enums are distinct types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Turns an empty string, or Nothing, which VB compares as equal to "", into False. Any other
    ''' text goes through the standard VB string-to-Boolean conversion. For example, "True" or
    ''' "true" gives True, "0" gives False and "1" gives True, while non-Boolean, non-numeric text
    ''' throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CType(strParam, Boolean)
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, converts every entry with no send-mode filter and uses the
    ''' reflection-based copy.
    ''' </summary>
    Public Shared Function Convert(sourceList As CAbbrCollection) As v4.DataObjectV69.Device.Address.CAbbrCollection
        Dim retList As New v4.DataObjectV69.Device.Address.CAbbrCollection

        For Each [cObj] As v4.DataObjectV66s.Device.Address.CAbbr In sourceList
            retList.Add(Convert([cObj]))
        Next

        Return retList
    End Function

    Public Shared Function Convert(source As v4.DataObjectV66s.Device.Address.CAbbr) As v4.DataObjectV69.Device.Address.CAbbr
        Dim dest As New v4.DataObjectV69.Device.Address.CAbbr
        ' Defaults are set before the transfer, so V69 members with no V66s counterpart keep their
        ' default values.
        dest.SetDefault(True)

        ' Transfer is given the object through an Object variable. The typed dest reference is
        ' used afterwards.
        Dim objAddress As Object = dest
        CTransferByReflection.Transfer(source, objAddress)

        ' Assigned after the transfer so the mapped flag overrides whatever the reflection copy
        ' wrote to EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace


Namespace V66stoV69.Address
''' <summary>
''' Converts group entries by explicit field copy. It does not filter by send mode.
''' </summary>
Public Class CGroupAbbr
    Public Shared Function Convert(sourceList As CGroupAbbrCollection) As v4.DataObjectV69.Device.Address.CGroupAbbrCollection
        Dim retList As New v4.DataObjectV69.Device.Address.CGroupAbbrCollection

        For Each [cObj] As v4.DataObjectV66s.Device.Address.CGroupAbbr In sourceList
            retList.Add(Convert([cObj]))
        Next

        Return retList
    End Function

    Public Shared Function Convert(source As v4.DataObjectV66s.Device.Address.CGroupAbbr) As v4.DataObjectV69.Device.Address.CGroupAbbr
        Dim dest As New v4.DataObjectV69.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A fresh list is built and filled in source order, so the V69 group never shares the V66s
        ' list object.
        dest.AbbrNoList = New v4.DataObjectV69.Device.Address.Parameter.CAbbrNoList
        For Each sAbbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(sAbbrNo)
        Next

        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three referral-licence values are copied as they are. They
        ' are written into the ReferLicence that dest already holds after SetDefault.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace


Namespace V66stoV69.Address
''' <summary>
''' Uses the same default-then-reflect pattern as CAbbr.Convert, applied to program keys.
''' </summary>
Public Class CProgramKey

    Public Shared Function Convert(sourceList As CProgramKeyCollection) As v4.DataObjectV69.Device.Address.CProgramKeyCollection
        Dim retList As New v4.DataObjectV69.Device.Address.CProgramKeyCollection

        For Each [cObj] As v4.DataObjectV66s.Device.Address.CProgramKey In sourceList
            retList.Add(Convert([cObj]))
        Next

        Return retList
    End Function

    Public Shared Function Convert(source As v4.DataObjectV66s.Device.Address.CProgramKey) As v4.DataObjectV69.Device.Address.CProgramKey
        Dim dest As New v4.DataObjectV69.Device.Address.CProgramKey
        Dim objAddress As Object

        dest.SetDefault(True)
        objAddress = dest


        CTransferByReflection.Transfer(source, objAddress)

        ' Overrides any EditFlag value set by the reflection copy with the mapped source flag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace
