' Maps V52 address book entries onto the V74 model. The Imports brings the V74 edit-flag enum into
' scope, so the bare EEditFlag in MoveCollection refers to V74 flags, while source flags are named
' in full. CreateCollection builds a new list and MoveCollection overwrites chosen slots of an
' existing one; both go through ConvertItem after the IsEnableSendMode check. Convert relies on
' V74 defaults plus a reflection copy instead.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V52toV74.Address
    ''' <summary>
    ''' Converts address book entries from the DataObjectV52 model to DataObjectV74.
    ''' CreateCollection and MoveCollection drop network-fax entries, while Convert keeps every
    ''' entry.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Filtered entries are skipped, so the result may be shorter than sourceList; the
        ''' remaining entries keep their order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            Dim destinyList As New DataObjectV74.Device.Address.CAbbrCollection
            For Each source As DataObjectV52.Device.Address.CAbbr In sourceList

                ' Nothing lets ConvertItem create and return a fresh V74 object.
                If IsEnableSendMode(source) Then destinyList.Add(ConvertItem(source, Nothing))

            Next
            Return destinyList
        End Function

#Region " MoveCollection"
        ''' <summary>
        ''' Fills existing slots of destList with converted source entries and returns how many were
        ''' filled. destList keeps its length, and items are changed in place.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection, ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' intCountCopyTarget lists the destination indices open to overwrite and
            ' intCountTarget their number. intIndex is the next one to use and also the result.
            Dim intCountCopyTarget() As Integer = Nothing
            Dim intCountTarget As Integer = 0
            Dim intIndex As Integer = 0

            '2.1.0．コンバート先に存在する1つの数を数える
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Collects, from intStartIndex on, the indices whose V74 flag is Modified or
                    ' Deleted; this differs from the V521 conversion, which reuses Appended and
                    ' Modified slots. Example: Count 4, intStartIndex 1 and flags Deleted,
                    ' Appended, Modified at 1..3 give {1, 3}.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Modified, EEditFlag.Deleted

                                ' Grows the array by one element per match while keeping the
                                ' earlier indices.
                                ReDim Preserve intCountCopyTarget(intCountTarget)
                                intCountCopyTarget(intCountTarget) = i
                                intCountTarget = intCountTarget + 1

                            Case Else
                                ' Only moves on to the next index; unmatched slots are not
                                ' recorded.
                                Continue For

                        End Select
                    Next

                    ' If nothing was collected, the source is not scanned and 0 is returned.
                    If intCountTarget > 0 Then

                        ' 2.1.1．コンバート元から送信端末種別『Fax』の1つを取得する
                        For Each source As DataObjectV52.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                ' A source qualifies when its V52 flag is Appended, Modified or
                                ' Registered and IsEnableSendMode accepts it, so a Deleted source
                                ' is never placed.
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(source) Then
                                        '2.1.5．取得した1つをコンバート先の編集フラグが削除(2)または修正(4)の1つ目にコンバートする
                                        If intIndex >= intCountTarget Then Exit For
                                        ' The slot's own AbbrNo is saved because ConvertItem
                                        ' overwrites it with the source's. Restoring it afterwards
                                        ' lets the slot keep its number, while every other
                                        ' assigned field, EditFlag included, takes the source's
                                        ' values. In the example, the first two qualifying sources
                                        ' fill slots 1 and 3 and keep the numbers those slots
                                        ' held.
                                        Dim strAbbrNo As String = .Item(intCountCopyTarget(intIndex)).AbbrNo
                                        ConvertItem(source, .Item(intCountCopyTarget(intIndex)))
                                        .Item(intCountCopyTarget(intIndex)).AbbrNo = strAbbrNo

                                        intIndex = intIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Number of slots filled, equal to the source entries consumed and never more than
            ' intCountTarget.
            Return intIndex
        End Function
#End Region

#Region "IsEnableSendMode"
        ''' <summary>
        ''' Shared filter for CreateCollection and MoveCollection. Internet fax, IP address fax and
        ''' SIP fax send modes return False, and every other mode returns True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV52.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV52.Device.Common.CEnumDefine.SendModeType.Ifax, DataObjectV52.Device.Common.CEnumDefine.SendModeType.IpAddressFax, DataObjectV52.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
#End Region
        ' Jobテンプレートから呼ばれる場合に、CreateCollectionを利用するまでもないメソッド
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr, ByRef dest As DataObjectV74.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
            ' A new object is created only when dest is Nothing. Being ByRef, it also reaches the
            ' caller's variable. A passed-in object is updated in place, so any field not assigned
            ' below keeps its earlier value.
            If dest Is Nothing Then dest = New DataObjectV74.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced. The rule type is set to "Level" and the group
                ' number to "0", and only the possible level comes from the source.
                .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Settings for every destination type are copied regardless of SendMode, so the
                ' V74 entry carries the same per-type values as the source.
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

                        ' These numbers belong to the address info and are separate from the
                        ' entry's AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                ''FaxConfiguration_V50ASa
                With .FaxConfiguration
                    ' Fax settings are copied one to one except the resolution flags, which change
                    ' type.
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
                            '↓.TimeAccessValueでなくてはいけない。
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
                                ' V52 stores resolution values as strings and V74 as Booleans;
                                ' ChengeBoolean turns "1" into True and "0" or an empty value into
                                ' False.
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

                ' The V74 flag comes from GetEditFlag rather than a direct copy of the V52 value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The returned instance is the same one held in dest.
            Return dest
        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean. Nothing and empty both give False, because the VB =
        ''' operator treats Nothing as an empty string.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False", or a number where 0 is False and any other number
            ' is True. Other text throws InvalidCastException, which propagates out of
            ' ConvertItem.
            Return CBool(strParam)
        End Function


        ''' <summary>
        ''' One V74 entry per source entry in the same order, with no IsEnableSendMode check.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV74.Device.Address.CAbbrCollection
            Dim destinyList As New DataObjectV74.Device.Address.CAbbrCollection
            For Each source As DataObjectV52.Device.Address.CAbbr In sourceList
                destinyList.Add(Convert(source))
            Next
            Return destinyList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV74.Device.Address.CAbbr
            Dim dest As New DataObjectV74.Device.Address.CAbbr
            ' Defaults are applied before the copy, so anything the reflection transfer does not
            ' set keeps its V74 default.
            dest.SetDefault(True)
            ' objDest refers to the same instance as dest, so properties that Transfer sets on
            ' that object show through dest.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Assigned after the transfer, so the GetEditFlag mapping is the final value whatever
            ' Transfer wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
