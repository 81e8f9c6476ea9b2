' Copies CAbbr address entries into CAbbr objects, by two routes. CreateCollection and
' MoveCollection both go through ConvertItem, a hand-written field-by-field copy, and both drop
' entries that IsEnableSendMode rejects. CreateCollection builds a new collection. MoveCollection
' instead overwrites slots already present in a destination list. The Convert overloads start from
' a defaulted object, copy properties through CTransferByReflection.Transfer and keep every entry
' whatever its send mode. Each route ends by setting EditFlag through GetEditFlag instead of
' copying it unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV511s.Common.CCommon
Imports DataAddress = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address

Namespace V52toV511s.Address

    ''' <summary>
    ''' Has only shared functions and no fields, so calls share no state and can be made in any
    ''' order; each call works only on the collections and objects passed to it.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Class The Duplication of CAbbr
        ''' </summary>
        ''' <param name="sourceList">Source Data</param>
        ''' <returns>(After Convert) Class Dest</returns>
        ''' <remarks>All Abbreviation List After Convert</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As CAbbrCollection
            ' An empty sourceList, or one whose entries all fail IsEnableSendMode, gives an empty
            ' collection instead of Nothing.
            Dim retList As CAbbrCollection = New CAbbrCollection

            Dim Abbr As DataAddress.CAbbr
            For Each Abbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped here, so the result can be
                ' shorter than sourceList, but the order of the kept entries is preserved.
                If IsEnableSendMode(Abbr) Then
                    ' Passing Nothing makes ConvertItem create a new CAbbr, so every added entry
                    ' is a separate object and not the source instance.
                    retList.Add(ConvertItem(Abbr, Nothing))
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Writes converted source entries over existing destList items instead of adding new ones,
        ''' and returns how many were written. Example: destList has 5 items, intStartIndex is 2,
        ''' and items 2, 3 and 4 are flagged Appended, Registered and Modified. Slots 2 and 4 are
        ''' collected, so Count is 2. If three source entries qualify, the first goes to item 2, the
        ''' second to item 4, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim Count As Integer
            ' Holds the destList indexes that may be overwritten, in ascending order; it stays
            ' Nothing when no slot qualifies.
            Dim arry() As Integer = Nothing

            Count = 0
            Dim ret As Integer = 0
            Dim s As DataAddress.CAbbr
            With destList
                ' When intStartIndex is above Count - 1, nothing is written and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    ' Only items from intStartIndex onward are candidates; earlier items are never
                    ' touched.
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ' ReDim Preserve arry(Count) gives the array Count + 1 elements,
                                ' so index Count is valid while earlier indexes keep their values.
                                ReDim Preserve arry(Count)
                                arry(Count) = i
                                Count += 1
                            Case Else
                        End Select
                    Next
                    ' This guard also keeps the source loop from reading arry while it is still
                    ' Nothing.
                    If Count > 0 Then
                        ' Only source entries that are not themselves being inserted or modified
                        ' are used. Each one with a supported send mode fills the next collected
                        ' slot; once the slots run out, the remaining entries are not moved.
                        For Each s In sourceList
                            Select Case s.EditFlag
                                ' A source entry qualifies only when its EditFlag is Deleted or
                                ' Registered; every other flag is passed over without using up a
                                ' slot.
                                Case EEditFlag.Deleted, EEditFlag.Registered, EEditFlag.Registered
                                    ' 有効なモードだった場合
                                    If IsEnableSendMode(s) Then
                                        ' Checking before conversion keeps arry(ret) within
                                        ' bounds, so ret never goes past Count.
                                        If ret >= Count Then Exit For
                                        ' Because the item is not Nothing, ConvertItem fills that
                                        ' existing object in place. destList keeps its length, and
                                        ' the slot's Appended or Modified flag is replaced by the
                                        ' flag mapped from the source.
                                        ConvertItem(s, .Item(arry(ret)))
                                        ret += 1
                                    End If
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns 0 when there is no candidate slot or no qualifying source entry; otherwise
            ' returns the number of slots filled, at most Count.
            Return ret
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode is SendModeType.NotRegistered and True for
        ''' every other value. This is the filter that CreateCollection and MoveCollection apply and
        ''' the Convert overloads do not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataAddress.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered, _
                    SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Convert CAbbr Class
        ''' </summary>
        ''' <param name="source">Source of CAbbr Class</param>
        ''' <param name="dest">Destination of CAbbr Class</param>
        ''' <returns>CAbbr Class</returns>
        Public Shared Function ConvertItem(ByVal source As DataAddress.CAbbr, ByRef dest As DataAddress.CAbbr) _
            As DataAddress.CAbbr
            ' dest is ByRef, so when the caller passes an empty variable, that variable receives
            ' the new object too.
            If dest Is Nothing Then
                dest = New DataAddress.CAbbr
            End If

            ' The nested With blocks write into dest's sub-objects without creating them, so those
            ' sub-objects must already exist, whether from the CAbbr constructor or from an
            ' existing entry.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' CNotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' CEmailMode → ToInfo
                        ' コンフィグ変換時にToInfoを追加
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' CEmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' CAddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' CEmailMode → ToInfo
                        ' コンフィグ変換時にToInfoを追加
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' CFtpServerMode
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

                        ' CSmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' CBoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' CFaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' CIfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' CSipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' CIPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' CWebDavMode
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
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    'CFaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' CCommLine 20080306
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' Start L1 FaxEcm show/hide
                        If Not .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsEcmOFF = False
                        End If
                        ' End L1 FaxEcm show/hide

                        ' CInOutSide 20080412
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' CFaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'CTimer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' CTimeAccessValue 20080314
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB 'L2TxSUB 20100924
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD 'L2TxSUB 20100924
                    End With

                    ' CFaxMode -> CIfaxMode
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' CResolutionCapability 20080305
                            With .ResolutionCapability
                                ' The source holds each resolution flag as a string, and
                                ' ChengeBoolean turns it into the Boolean the destination expects;
                                ' an empty string gives False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' CPaperCapability 20080305
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '圧縮方式 20080305
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' Set last so the mapped flag, not the source's flag, is what dest ends with. In
                ' MoveCollection this is also what replaces the overwritten slot's Appended or
                ' Modified flag.
                .EditFlag = GetEditFlag(source.EditFlag)
            End With
            ' Returns the same instance that the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' An empty string maps to False. Any other value goes through VB's implicit
        ''' String-to-Boolean conversion: "True" and "False" convert, and a non-numeric string that
        ''' is neither raises an exception.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry regardless of send mode and converts
        ''' each one through the reflection-based overload, in source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As CAbbrCollection) As CAbbrCollection
            Dim retList As CAbbrCollection = New CAbbrCollection

            Dim Abbr As DataAddress.CAbbr
            For Each Abbr In sourceList
                retList.Add(Convert(Abbr))
            Next
            Return retList
        End Function

        Public Shared Function Convert(ByVal source As DataAddress.CAbbr) As DataAddress.CAbbr
            Dim dest As DataAddress.CAbbr = New DataAddress.CAbbr
            ' Defaults are applied first, so any property the transfer does not write keeps its
            ' SetDefault value instead of an unset one.
            dest.SetDefault(True)

            ' Transfer Same Parameter
            Dim objDest As Object = dest
            ' dest is handed to Transfer through an Object variable. The EditFlag assignment that
            ' follows works on dest, so it takes effect whatever Transfer wrote into that
            ' property.
            CTransferByReflection.Transfer(source, objDest)

            ' Abbr Changes
            ' EditFlag
            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
