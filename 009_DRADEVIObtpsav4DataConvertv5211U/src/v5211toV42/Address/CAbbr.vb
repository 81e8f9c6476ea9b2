' Converts abbreviated address entries from the v5211 data objects into v42 objects, either as new
' lists or by writing into existing v42 entries. CreateCollection and MoveCollection both filter
' entries through IsEnableSendMode and copy each accepted entry with ConvertItem, which maps every
' field by hand and maps the edit flag through CCommon.GetEditFlag. MoveCollection only overwrites
' v42 entries already marked Modified or Deleted, keeps their AbbrNo, and returns how many entries
' it filled. The Convert overloads instead copy every entry without filtering, starting from a
' default-initialised object and calling CTransferByReflection.Transfer.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV42.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace v5211toV42.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a fresh v42 list that holds a converted copy of each source entry that
    ''' IsEnableSendMode accepts, in source order. Skipped entries leave no gap, so an empty or
    ''' fully rejected source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection( _
     ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As CAbbrCollection
        Dim destList As New CAbbrCollection
        For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Reuses slots in destList instead of appending to it. A slot qualifies when it is at or after
    ''' intStartIndex and its EditFlag is Modified or Deleted. The return value is the number of
    ''' slots overwritten, which is never more than the number of qualifying slots or the number of
    ''' eligible source entries. Example: destList.Count is 10, intStartIndex is 3 and only items 5
    ''' and 8 qualify. With three eligible source entries, items 5 and 8 are filled, the third entry
    ''' is dropped and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intLoop As Integer
        Dim intCount As Integer
        Dim intTarget As Integer()
        ' Counts the slots already written, and also serves as the index into intTarget for the
        ' next write.
        Dim intSetCount As Integer = 0
        intCount = 0

        ' Slots are collected only when intStartIndex lies at or before the last position.
        ' Otherwise intCount stays 0 and nothing is written.
        If intStartIndex <= destList.Count - 1 Then
            For intLoop = intStartIndex To destList.Count - 1

                ' Only v42 entries flagged Modified or Deleted count as reusable; entries with any
                ' other flag are left untouched.
                Dim flag As Boolean = _
                    destList.Item(intLoop).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                    destList.Item(intLoop).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted

                If Not flag Then
                    Continue For
                End If
                ' The array grows by one for each qualifying slot and stays Nothing until the
                ' first one is found. That is why it is only read after the intCount > 0 check.
                ReDim Preserve intTarget(intCount)
                intTarget(intCount) = intLoop
                intCount += 1
            Next
        End If
        If intCount > 0 Then
            ' Each added, deleted or modified entry with an accepted send mode takes the next
            ' collected slot, in source order. For example, with slots 4 and 7, the first such
            ' entry overwrites dest item 4 and the second overwrites item 7. Once the collected
            ' slots run out, the remaining entries are not moved.
            For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Source entries with any other edit flag are never moved, even when their send
                ' mode is accepted.
                Select Case item.EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                        'ChangeListがある場合のみコピー実行
                        If IsEnableSendMode(item) Then
                            ' This is checked before intTarget is read, so the index never runs
                            ' past the collected slots.
                            If intSetCount >= intCount Then Exit For
                            ' ConvertItem overwrites AbbrNo with the source's number, so the
                            ' slot's own number is saved here and restored after the copy. The
                            ' copied SendConfiguration.AddressInfo.AbbrNo is not restored.
                            Dim strAbbrNo As String = destList.Item(intTarget(intSetCount)).AbbrNo
                            ConvertItem(item, destList.Item(intTarget(intSetCount)))
                            destList.Item(intTarget(intSetCount)).AbbrNo = strAbbrNo
                            intSetCount += 1
                        End If
                End Select
            Next
        End If
        Return intSetCount
    End Function

    ''' <summary>
    ''' Returns False for the NotRegistered and WebDAV send modes and True for any other mode that
    ''' WhatIsMySendMode reports.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.WebDAV
                '作成しない
                Return False
            Case Else
                '作成する
                Return True
        End Select
    End Function

    '20061006 ADD START
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
        ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
        ' variable. When dest is given, its existing object is updated in place and returned.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is not taken from the source: a new object reset by SetDefault replaces
            ' whatever dest held.
            .ReferLicence = New DataObjectV42.Device.Address.Parameter.CReferLicence
            .ReferLicence.SetDefault()
            ' The nested With blocks only assign properties of SendConfiguration, FaxConfiguration
            ' and their sub-objects, so those objects must already exist on dest, as they must on
            ' source.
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
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            With .FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo

                        ' CommLine3,4 -> None (IAL対応)
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' Equals is called on Line, so it must not be
                        ' Nothing here.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                            ' The source stores resolution support as strings. ChengeBoolean turns
                            ' an empty string into False and converts any other value to a
                            ' Boolean.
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
            ' The edit flag is not copied directly but mapped through CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Empty input gives False. So does Nothing, because VB's = operator treats Nothing as equal to
    ''' an empty string. Any other text goes to CBool, which accepts True or False in any letter
    ''' case and numeric strings ("0" gives False, "1" gives True), and throws InvalidCastException
    ''' on anything else.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then Return False
        Return CBool(strParam)
    End Function


    ''' <summary>
    ''' Unlike CreateCollection, this converts every source entry regardless of send mode, one to
    ''' one and in order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
        Dim destList As New CAbbrCollection()
        For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Starts from v42 defaults, so any member that the reflection transfer does not write keeps
    ''' its default value.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
        Dim dest As New DataObjectV42.Device.Address.CAbbr
        dest.SetDefault(True)

        ' Transfer is handed dest through an Object-typed variable.
        Dim d As Object = dest
        Call CTransferByReflection.Transfer(source, d)
        ' This is set after the transfer, so the mapped flag, not whatever the transfer wrote, is
        ' what the result carries.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
