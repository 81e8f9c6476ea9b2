' Converts V612 abbreviated-address entries into V34 ones, either as new objects or by overwriting
' entries already in a V34 list. CreateCollection and MoveCollection both filter with
' IsEnableSendMode and pass each kept entry through ConvertItem, which copies fields by hand and
' maps EditFlag through CCommon.GetEditFlag. MoveCollection reuses existing V34 slots instead of
' appending. The two Convert overloads work differently: SetDefault on a new object, then a
' reflection-based transfer, then the EditFlag mapping, with no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV34.Common
Namespace V612toV34.Address

    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V34 list with one converted entry for each V612 entry whose send mode is
        ''' not NotRegistered. Skipped entries leave no placeholder, so positions in the result do
        ''' not line up with the source. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem create the destination object.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites V34 entries in place, from intStartIndex onward, where the EditFlag is
        ''' Appended or Registered. It pairs them in order with converted V612 entries and returns
        ''' how many were overwritten. Example: dest flags at indexes 1 to 4 are Appended, some
        ''' other flag, Registered, Registered, and intStartIndex is 1. Slots 1, 3 and 4 are
        ''' collected. If five source entries qualify, the first three fill those slots, the last
        ''' two are dropped, and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Dim index As Integer
            Dim i As Integer = 0
            ' Holds the indexes of the writable dest slots. It stays Nothing when no slot matches,
            ' which is why the second pass is guarded by intPoint.
            Dim arrList() As Integer = Nothing
            Dim intPoint As Integer = 0
            With destList

                ' Returns 0 with destList unchanged when intStartIndex is past Count - 1.
                If intStartIndex > .Count - 1 Then
                    Return i
                End If

                ' Only dest entries marked Appended or Registered can be overwritten; all others
                ' are left untouched.
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the array by one slot and keeps the earlier indexes. intPoint
                            ' is both the next free position and the number of matches so far.
                            ReDim Preserve arrList(intPoint)
                            arrList(intPoint) = index
                            intPoint = intPoint + 1
                            Continue For

                        Case Else
                            Continue For
                    End Select
                Next

                If intPoint > 0 Then

                    ' Source entries are taken in collection order. An entry uses up a slot only
                    ' if it is Appended, Deleted or Registered and also passes the send-mode
                    ' check. Once i reaches intPoint, further matches are ignored.
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                                If IsEnableSendMode(source) = True AndAlso i < intPoint Then
                                    ' ConvertItem receives an existing object here, so it fills
                                    ' that object's fields rather than creating a new one.
                                    ConvertItem(source, .Item(arrList(i)))
                                    i = i + 1
                                End If

                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End With

            ' i counts the slots actually overwritten. It is 0 when no slot or no source entry
            ' qualified.
            Return i
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered; any other mode counts as
        ''' sendable.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies each field by hand from a V612 entry onto dest and returns the same object,
        ''' creating dest first when it is Nothing. Because dest is ByRef, a caller passing Nothing
        ''' also gets the new object back in its variable. Nested objects such as SendConfiguration
        ''' and FaxConfiguration are written into, not replaced, so dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced. Only ReferPossibleLevel comes from the source;
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", whatever the source
                ' held.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration

                    .SendGroup = source.SendConfiguration.SendGroup
                    .NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    .EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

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
                        .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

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
                            ' 2012/05/11
                            '旧データにてLine3、Line4設定時BT版では、利用不可である為、Noneに設定する
                            If _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") _
                                Then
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
                                ' The V612 resolution flags are strings, and ChengeBoolean turns
                                ' each one into a Boolean, with an empty value becoming False.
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

                ' The V612 flag belongs to a different enumeration from the V34 one, so it is
                ' translated by CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns False for an empty string, and also for Nothing, because VB string equality
        ''' treats Nothing as empty. Any other text goes through CType. CType accepts "True" or
        ''' "False" in any case, or a numeric string where non-zero is True, and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based overload with no send-mode filtering,
        ''' so the result has the same count and order as the source.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            ' Defaults are set first, so any property the reflection transfer does not fill keeps
            ' its default value.
            dest.SetDefault(True)
            Dim destObj As Object = dest
            CTransferByReflection.Transfer(source, destObj)
            ' Set after the transfer, so the mapped V34 value overrides whatever the transfer
            ' wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
