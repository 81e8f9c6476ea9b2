' Converts abbreviated-address entries from the V42 data objects to the V5211 ones, either by
' building new V5211 collections or by writing into items of an existing one. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode and copy each accepted entry
' with ConvertItem, a hand-written field-by-field copy. CreateCollection appends new objects,
' while MoveCollection overwrites existing destination items whose edit flag is Modified or
' Registered. Convert takes a different path: it converts every entry without filtering, starts
' each result from SetDefault(True) and copies properties through CTransferByReflection. Every
' path maps the edit flag through CCommon.GetEditFlag, because the two versions declare separate
' EEditFlag enums.
Namespace V42tov5211.Address
Public Class CAbbr

    ''' <summary>
    ''' Builds a fresh V5211 collection that holds only the source entries whose send mode passes
    ''' IsEnableSendMode, kept in source order. Each result is a new object, because ConvertItem is
    ''' given Nothing and allocates the destination itself. An empty source yields an empty
    ''' collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
        For Each abbr In sourceList
            If (IsEnableSendMode(abbr)) = True Then
                destList.Add(ConvertItem(abbr, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Reuses existing destination items instead of appending. It records which items from
    ''' intStartIndex onward are Modified or Registered, overwrites those slots in order with
    ''' qualifying source entries, and returns how many were written. Example: Count 5,
    ''' intStartIndex 2, items 2 and 4 Modified, three qualifying source entries; ary becomes {2,
    ''' 4}, the first two entries go to slots 2 and 4, the third is skipped, and 2 is returned. No
    ''' item is added to or removed from destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intNum As Integer = 0
        ' Indices of the reusable destination slots. It stays Nothing when no slot qualifies, and
        ' the intNum > 0 check keeps it from being read in that case.
        Dim ary() As Integer = Nothing
        ' Number of source entries written so far; it is also the next position to read in ary,
        ' and it is the return value.
        Dim loopNum As Integer = 0

        With destList
            ' Nothing is done and 0 is returned unless intStartIndex is at or below Count - 1. A
            ' start index at the last item is still processed.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the index array by one element for each match, so ary holds
                            ' exactly intNum indices in ascending order.
                            ReDim Preserve ary(intNum)
                            ary(intNum) = i
                            intNum = intNum + 1
                    End Select
                Next

                ' With no reusable slot, the source is never scanned and 0 is returned.
                If intNum > 0 Then

                    Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
                    For Each abbr In sourceList
                        ' Only source entries flagged Appended, Deleted or Registered are
                        ' candidates. An entry with any other flag is left out, even when its send
                        ' mode is enabled.
                        Select Case abbr.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                If (IsEnableSendMode(abbr)) = True Then
                                    ' Once the collected slots run out, the remaining qualifying
                                    ' source entries are not moved.
                                    If loopNum >= intNum Then Exit For
                                    ' The existing item is not Nothing, so ConvertItem writes into
                                    ' that object instead of allocating a new one. Properties that
                                    ' ConvertItem does not assign keep the item's prior values.
                                    ConvertItem(abbr, .Item(ary(loopNum)))
                                    loopNum = loopNum + 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        Return loopNum
    End Function

    ''' <summary>
    ''' Rejects an entry only when WhatIsMySendMode reports NotRegistered; every other send mode
    ''' counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies a V42 entry into a V5211 entry field by field and creates the destination when dest
    ''' is Nothing. Because dest is ByRef, a caller's Nothing variable receives the new object as
    ''' well as the return value. Unlike Convert, this method makes no SetDefault call, so any V5211
    ''' property not assigned here keeps the value it had from the constructor or from the reused
    ''' item.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The settings of every transport in the send configuration are copied whichever send
            ' mode is selected, so the data for modes not in use also carries over.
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
                            ' The V42 resolution flags are strings and the V5211 ones are Boolean,
                            ' so each value goes through ChengeBoolean, which treats an empty
                            ' value as False.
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
            ' The two versions declare separate EEditFlag enums, so the flag is mapped through
            ' GetEditFlag rather than assigned directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V42tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' An empty string gives False, and because VB string equality treats Nothing as empty, Nothing
    ''' gives False too. Any other text goes to CBool: "True" or "False" in any letter case and
    ''' numeric text such as "0" or "1" convert, while other text throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

    ''' <summary>
    ''' Converts every entry, unlike CreateCollection, which drops entries whose send mode is
    ''' NotRegistered.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
        Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr
        For Each abbr In sourceList
            destList.Add(Convert(abbr))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Starts from SetDefault(True), so any property the transfer leaves untouched holds the value
    ''' SetDefault gives it, and then copies matching properties with CTransferByReflection.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
        dest.SetDefault(True)

        Dim obj As Object = dest
        CTransferByReflection.Transfer(source, obj)

        ' Set after the reflection transfer so that the mapped V5211 edit flag is the final value,
        ' whatever the transfer wrote to EditFlag.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V42tov5211.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
End Class
End Namespace
