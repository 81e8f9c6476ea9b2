' Converts V612 CAbbr entries into V42 CAbbr entries in two styles. CreateCollection and
' MoveCollection use IsEnableSendMode to drop entries whose send mode is NotRegistered. They then
' pass each entry to ConvertItem, which copies fields one by one and sets the reference licence to
' fixed values. MoveCollection writes into entries that already sit in a destination list, where
' CreateCollection adds new ones. The Convert overloads skip the send-mode filter: they reset a
' new V42 object to defaults and copy matching members through CTransferByReflection. On every
' path, EditFlag is mapped through CCommon.GetEditFlag.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV42.Common

Namespace V612toV42.Address
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V42 list with one newly created entry for each sendable source entry, in source
    ''' order. Filtered entries leave no gap, so a position in the result need not match the same
    ''' position in the source. An empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
        Dim retList As New DataObjectV42.Device.Address.CAbbrCollection
        For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
            ' An entry is skipped only when its send mode is NotRegistered; any other entry is
            ' converted, whatever its EditFlag.
            If True = IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem create the destination object, which is then
                ' added to the list.
                retList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return retList
    End Function

    ''' <summary>
    ''' 移動リストの転送
    ''' </summary>
    ''' <param name="sourceList">転送元リスト</param>
    ''' <param name="destList">転送先リスト</param>
    ''' <param name="intStartIndex">転送開始インデックス</param>
    ''' <returns>最後に追加されたインデックス</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' intCount counts the reusable destination slots found; intDestCount counts how many of
        ' them have been filled, and it becomes the return value.
        Dim intCount As Integer = 0
        Dim intDestCount As Integer = 0

        ' intIndex holds the positions of the reusable slots in ascending order. It stays Nothing
        ' when none are found, which is why the fill loop below is guarded by intCount > 0.
        Dim intIndex() As Integer = Nothing

        With destList
            ' The destination is left untouched unless intStartIndex is at most Count - 1. For
            ' example, with 5 entries a start of 5 or more fills nothing.
            If intStartIndex <= (.Count - 1) Then

                ' Collects each slot from intStartIndex onward whose V42 EditFlag is Deleted or
                ' Registered. Example: with start 2 and flags Deleted, Modified, Registered at
                ' positions 2 to 4, the result is intIndex = {2, 4} and intCount = 2.
                For intLoop As Integer = intStartIndex To (.Count - 1)
                    Select Case .Item(intLoop).EditFlag

                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the array by one element for each hit and keeps the positions
                            ' already stored.
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = intLoop
                            intCount = intCount + 1
                            Continue For

                    End Select
                Next

                If intCount > 0 Then

                    ' Walks the source in order and pairs each qualifying source entry with the
                    ' next collected slot, so the first qualifying source lands in the lowest
                    ' slot.
                    For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Only source entries flagged Registered, Appended or Modified can
                            ' fill a slot; entries with any other flag are passed over.
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once all slots are used, the remaining sources are ignored, and
                                ' a source whose send mode is NotRegistered never takes a slot.
                                ' Example: 3 qualifying sources and 2 slots fill both slots and
                                ' drop the third source.
                                If True = IsEnableSendMode(source) AndAlso intDestCount < intCount Then
                                    ' ConvertItem overwrites AbbrNo from the source, so the slot's
                                    ' own number is saved here and written back afterwards. Each
                                    ' destination entry keeps its original number and takes the
                                    ' rest of its contents from the source.
                                    Dim strAbbrNo As String = .Item(intIndex(intDestCount)).AbbrNo
                                    ' The slot object already exists, so ConvertItem fills it in
                                    ' place instead of creating a new one; its ReferLicence is
                                    ' still replaced.
                                    ConvertItem(source, .Item(intIndex(intDestCount)))
                                    .Item(intIndex(intDestCount)).AbbrNo = strAbbrNo
                                    intDestCount = intDestCount + 1
                                End If
                            Case Else
                                '                                 Nop
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns how many destination slots were overwritten. This is 0 when the start index is
        ' past the end or when no slot or source qualifies.
        Return intDestCount

    End Function

    '2012/06/08 SendMode判定用処理追加 Start >>>>>>>>>>>>>>>>>>>>>>>>>>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean

        ' Starts as True, so any send mode other than NotRegistered counts as sendable.
        IsEnableSendMode = True
        Select Case source.WhatIsMySendMode
            Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
    End Function
    '2012/06/08 SendMode判定用処理追加 End <<<<<<<<<<<<<<<<<<<<<<<<<<<

    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr

        ' When dest is Nothing, a new object is created, and because dest is ByRef the caller's
        ' variable receives it as well. Otherwise the given object is filled in place and also
        ' returned.
        If dest Is Nothing = True Then
            dest = New DataObjectV42.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced by a new object. UseReferLicence is fixed to "Level"
            ' and ReferGroupNo to "0"; only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV42.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' SendConfiguration and its nested sub-objects are written into the instances dest
            ' already holds. None of them is created here, so each one must already be non-Nothing
            ' on dest.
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

                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' AddressInfo has its own AbbrNo and GroupAbbrNo, copied separately from the
                    ' entry-level AbbrNo set above.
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

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        ' When the source line is "Line3" or "Line4", the
                        ' destination CommLine becomes "None". Otherwise it keeps whatever value
                        ' it already had.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                            ' The V612 resolution flags are strings while the V42 ones are
                            ' Boolean, so each goes through ChengeBoolean, where an empty string
                            ' becomes False.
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

            ' EditFlag is the last field set; CCommon.GetEditFlag maps it from the V612 value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        Return CType(dest, DataObjectV42.Device.Address.CAbbr)

    End Function

    ''' <summary>
    ''' Turns a string flag into a Boolean: empty text becomes False, and any other text goes
    ''' through CBool.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim retVal As Boolean = False

        ' The VB = comparison treats Nothing as equal to "", so a Nothing input also gives False.
        If strParam = "" Then
            retVal = False
        Else
            ' CBool accepts "True" or "False" in any case, and numeric text, where "0" gives False
            ' and "1" gives True. Any other text throws InvalidCastException.
            retVal = CBool(strParam)
        End If

        Return retVal

    End Function

    ''' <summary>
    ''' 短縮番号(アドレスブック)のリストを変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換した転送先リスト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
        ' Converts every source entry with no send-mode filter, unlike CreateCollection, so the
        ' result always has the same count and order as the source.
        Dim retList As DataObjectV42.Device.Address.CAbbrCollection = _
            New DataObjectV42.Device.Address.CAbbrCollection
        For Each source As DataObjectV612.Device.Address.CAbbr In sourceList
            retList.Add(Convert(source))
        Next

        Return retList
    End Function
    ''' <summary>
    ''' 短縮番号(アドレスブック)を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換した転送先</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
        Dim dest As DataObjectV42.Device.Address.CAbbr

        dest = New DataObjectV42.Device.Address.CAbbr

        ' Defaults are applied first, so any member the reflection transfer does not set keeps the
        ' value SetDefault gave it.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CType(dest, Object))

        ' EditFlag is set after the transfer, so the mapped value is the one that remains,
        ' whatever the transfer wrote there.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function


End Class
End Namespace
