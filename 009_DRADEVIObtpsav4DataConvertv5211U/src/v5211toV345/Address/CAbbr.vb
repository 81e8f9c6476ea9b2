' Converts address-book abbreviation entries from the V5211 data objects to V345 ones, either
' field by field through ConvertItem or wholesale through Convert, which uses reflection.
' CreateCollection builds a new V345 collection from the entries that IsEnableSendMode accepts.
' MoveCollection instead writes converted entries into existing V345 slots that are flagged
' Appended or Modified. ConvertItem copies the send, fax and Internet-fax settings, resets the
' licence reference to defaults, maps the edit flag, and uses ChengeBoolean to turn the resolution
' strings into Booleans. Convert applies no send-mode filter and converts every entry it is given.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine

Namespace v5211toV345.Address
    Public Class CAbbr
        ''' <summary>
        ''' Walks the source in order and adds a newly created V345 entry for each one that
        ''' IsEnableSendMode accepts. Rejected entries leave no gap, so the result can be shorter
        ''' than the source, and positions in the two need not match.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection
            Dim addressList As DataObjectV5211.Device.Address.CAbbr

            Dim destListConvert As New DataObjectV345.Device.Address.CAbbrCollection
            For Each addressList In sourceList
                'SmbModeは送らない
                If IsEnableSendMode(addressList) Then
                    ' Nothing is passed as the destination, so ConvertItem creates a fresh object
                    ' for every entry.
                    destListConvert.Add(ConvertItem(addressList, Nothing))
                End If
            Next

            Return destListConvert
        End Function


        ''' <summary>
        ''' Fills existing destination slots rather than adding new ones, and returns how many were
        ''' written. First, slots from intStartIndex onward whose EditFlag is Appended or Modified
        ''' are collected in order. Then eligible source entries overwrite those slots one by one
        ''' until either runs out. Example: five destination items, intStartIndex 2, items 2 and 4
        ''' flagged Appended, and three eligible source entries; the first two go into items 2 and
        ''' 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DataObjectV345.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Holds the destination indices that may receive data, growing by one per match. It
            ' stays Nothing when no slot qualifies.
            Dim intSendObjectIndex() As Integer = Nothing
            Dim intSendCount As Integer = 0
            ' Next position in intSendObjectIndex to fill. Its final value is also the count
            ' returned.
            Dim intWriteIndex As Integer = 0
            Dim address As DataObjectV5211.Device.Address.CAbbr

            With destList
                ' Nothing is written unless intStartIndex is at most Count - 1.
                If intStartIndex <= .Count - 1 Then
                    For j As Integer = intStartIndex To .Count - 1
                        Select Case .Item(j).EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve enlarges the array to intSendCount + 1 elements
                                ' and keeps the indices already stored; on the first match it
                                ' creates the array with one element.
                                ReDim Preserve intSendObjectIndex(intSendCount)
                                intSendObjectIndex(intSendCount) = j
                                intSendCount += 1
                        End Select
                    Next

                    ' If no slot was collected, the source is never read and 0 is returned.
                    If intSendCount > 0 Then
                        For Each address In sourceList
                            Select Case address.EditFlag
                                ' Source entries with any other flag are skipped and use up no
                                ' slot.
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    ' The intWriteIndex bound stops writing once every collected
                                    ' slot has been used. Surplus source entries are ignored
                                    ' instead of indexing past the end of intSendObjectIndex.
                                    If IsEnableSendMode(address) AndAlso intWriteIndex < intSendCount Then
                                        ' The existing item is passed as dest, so ConvertItem
                                        ' overwrites its fields in place instead of creating a new
                                        ' entry. The returned reference is not used.
                                        ConvertItem(address, .Item(intSendObjectIndex(intWriteIndex)))
                                        intWriteIndex += 1
                                    End If
                                Case Else
                            End Select
                        Next

                    End If
                End If
            End With

            Return intWriteIndex

        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered. The first matching Case
        ''' wins, and every other value ends at the final Return True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            ' SmbModeは除く
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, _
                    SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return True
            End Select
            Return True
        End Function

        ''' <summary>
        ''' DeviceアドレスBookの個々のアイテムをコンバートする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr
            ' A caller passing Nothing gets a new object. Because dest is ByRef, the caller's
            ' variable is set to that object, and it is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.Address.CAbbr()
            End If

            ' The nested With blocks assign into sub-objects the destination already holds, such
            ' as SendConfiguration, FaxConfiguration and their children. None of them is created
            ' here, so they must already exist on a newly constructed V345 entry.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name 'NOTFORCOPY
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The licence reference is not taken from the source. A fresh default instance
                ' replaces whatever the destination held, even when an existing item is being
                ' overwritten.
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()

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
                            ' Line is copied unchanged first. The check below can then set
                            ' CommLine.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' If the source Line is Line3 or Line4, the
                            ' destination CommLine becomes "None"; any other value leaves it as it
                            ' is. Equals is called on Line, so it must not be Nothing.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True) Then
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
                                ' The source stores these resolution flags as strings.
                                ' ChengeBoolean maps an empty string to False and parses anything
                                ' else, so "1" or "True" gives True.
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

                ' The edit flag is translated through Common.CCommon.GetEditFlag rather than
                ' assigned directly, because the source and destination flags are different enum
                ' types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 文字列→Boolean変換
        ''' </summary>
        ''' <param name="strParam">Itemの値</param>
        ''' <returns>Booleanにコンバートした値</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's string = treats Nothing as equal to "", so Nothing also returns False here.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text where zero
                ' gives False and any other number gives True. Any other text raises
                ' InvalidCastException, which is not caught here.
                Return CType(strParam, Boolean)
            End If
        End Function
        ''' <summary>
        '''   アドレス帳用の変換メソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

            Dim addressList As DataObjectV5211.Device.Address.CAbbr
            Dim destListConvert As New DataObjectV345.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry in order, with no
            ' send-mode filtering.
            For Each addressList In sourceList
                destListConvert.Add(Convert(addressList))
            Next
            Return destListConvert
        End Function

        ''' <summary>
        ''' Builds the entry by reflection instead of ConvertItem's explicit mapping.
        ''' SetDefault(True) first fills the destination with defaults, then
        ''' CTransferByReflection.Transfer copies from the source onto it.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr
            Dim dest As New DataObjectV345.Device.Address.CAbbr()

            dest.SetDefault(True)

            ' Transfer takes its destination as Object, so dest is passed through an Object
            ' variable.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' The edit flag is set after the transfer, so the mapped value is what remains on
            ' dest, whatever the transfer wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
