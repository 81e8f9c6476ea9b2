' Converts V54 address-book entries into V69 entries in three ways. CreateCollection builds a new
' collection from the entries that pass IsEnableSendMode, converting each one with ConvertItem
' into a freshly made object. MoveCollection writes qualifying changed source entries into
' existing destination slots, from a start index onward, whose edit flag is Deleted or Appended;
' each slot keeps its own AbbrNo, and the function returns how many slots it wrote. Convert maps
' every entry with no filtering, starting from V69 defaults and copying matching members through
' CTransferByReflection. In every path the edit flag is mapped by Common.CCommon.GetEditFlag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DataObj54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace V54toV69.Address
''' <summary>
'''　アドレス帳情報コレクション変換クラス
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>

    Public Shared Function CreateCollection(ByVal sourceList As   _
        DataObj54.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection

        ' The result can be shorter than the source, because entries whose send mode is Ifax,
        ' SipFax or IpAddressFax are dropped. An empty source gives an empty collection.
        Dim newData As New DataObjectV69.Device.Address.CAbbrCollection

        Dim oldData As DataObj54.Address.CAbbr
        For Each oldData In sourceList
            If IsEnableSendMode(oldData) Then
                ' Passing Nothing makes ConvertItem allocate a new V69 entry, and the returned
                ' object is what gets added.
                newData.Add(ConvertItem(oldData, Nothing))
            End If
        Next
        Return newData

    End Function


    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>

    Public Shared Function MoveCollection(ByVal sourceList As     _
        DataObj54.Address.CAbbrCollection, ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' key lists the indices of free destination slots, j counts them, and idx counts the slots
        ' already overwritten, which is also the return value.
        Dim i As Integer
        ' key starts as Nothing and grows by one element per free slot through ReDim Preserve, so
        ' it is only read when j is greater than 0.
        Dim key() As Integer = Nothing
        Dim j As Integer = 0
        Dim idx As Integer = 0
        ' Nothing is moved unless at least one slot lies from intStartIndex to the end of
        ' destList. Otherwise the function returns 0 and destList is left unchanged.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' Only slots flagged Deleted or Appended may be reused, and any other flag keeps
                ' its slot. Example: with five slots, a start index of 1, and slots 2 and 4
                ' flagged Deleted or Appended, key becomes {2, 4} and j becomes 2.
                Select Case destList.Item(i).EditFlag
                    Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                        DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve key(j)
                        key(j) = i
                        j += 1
                    Case Else
                        'none
                End Select
            Next
            ' When there are no free slots the source is not scanned at all, and the function
            ' returns 0.
            If j > 0 Then
                Dim oldData As DataObj54.Address.CAbbr
                For Each oldData In sourceList
                    ' Source entries with any flag other than Deleted, Modified or Appended are
                    ' skipped and use no slot.
                    Select Case oldData.EditFlag
                        Case DataObj54.Common.CEnumDefine.EEditFlag.Deleted, _
                            DataObj54.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObj54.Common.CEnumDefine.EEditFlag.Appended
                            ' An entry that fails the send-mode check is also skipped without
                            ' using a slot, so the next qualifying entry takes that slot.
                            If IsEnableSendMode(oldData) AndAlso idx < j Then
                                ' Qualifying source entries fill the free slots in order. Those
                                ' beyond the free slots are not moved. Example: free slots {2, 4}
                                ' and three qualifying entries leave the third.
                                Dim strAbbrNo As String = destList.Item(key(idx)).AbbrNo
                                ' ConvertItem updates the existing destination object in place,
                                ' and this also replaces its ReferLicence with a new object.
                                ConvertItem(oldData, destList.Item(key(idx)))
                                destList.Item(key(idx)).AbbrNo = strAbbrNo
                                idx += 1
                            End If
                        Case Else
                            'none
                    End Select
                Next
            End If
        Else
            '処理なし
        End If

        ' The count always lies from 0 to j and can be lower than the number of qualifying source
        ' entries.
        MoveCollection = idx
    End Function

    ''' <summary>
    ''' 送信機種名チェック処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObj54.Address.CAbbr) As Boolean
        ' Only the three listed send modes are rejected; every other value, including any not
        ' named here, returns True.
        Select Case source.WhatIsMySendMode
            Case DataObj54.Common.CEnumDefine.SendModeType.Ifax, _
                DataObj54.Common.CEnumDefine.SendModeType.SipFax, _
                DataObj54.Common.CEnumDefine.SendModeType.IpAddressFax
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 変換処理（メンバー単位）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>

    Public Shared Function ConvertItem(ByVal source As DataObj54.Address.CAbbr, ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr

        ' A new entry is created only when dest is Nothing, and because dest is ByRef the caller's
        ' variable then refers to it. An existing object is overwritten member by member, and
        ' members not assigned below keep their earlier values.
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.Address.CAbbr()
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse

            '追加
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced by a new object, whatever dest held before. Only
            ' ReferPossibleLevel comes from the source, while UseReferLicence and ReferGroupNo get
            ' fixed values.
            .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
            '追加
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Unlike ReferLicence, the nested objects under SendConfiguration and FaxConfiguration
            ' are not created here, so they must already exist on dest.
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
                    '追加
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    ' This AbbrNo inside AddressInfo is separate from the entry's AbbrNo, and
                    ' MoveCollection restores only the entry-level one.
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '追加
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData 'ver2.9追加

                    '追加
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData 'ver2.9追加

                End With
            End With
            With .FaxConfiguration
                With .NetworkFaxMode
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    '追加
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
                            ' The V54 resolution flags are strings, and ChengeBoolean turns each
                            ' one into a Boolean.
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
            ' The edit flag is mapped last, so the converted entry carries the V69 form of the
            ' source flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' An empty string, and Nothing (which VB's string comparison treats as equal to ""), gives
    ''' False. Any other value goes through CBool, so "1" gives True, "0" gives False, and text that
    ''' is neither a number nor True or False throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal sourceList As _
        DataObj54.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection

        ' Unlike CreateCollection this applies no send-mode filter, so the result has as many
        ' entries as the source, in the same order.
        Dim destList As New DataObjectV69.Device.Address.CAbbrCollection
        Dim data As DataObj54.Address.CAbbr
        For Each data In sourceList
            destList.Add(Convert(data))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' 変換処理（メンバー単位）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal source As DataObj54.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
        Dim dest As New DataObjectV69.Device.Address.CAbbr

        ' Defaults are set before the reflection transfer, so any member the transfer does not
        ' fill keeps its default.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        ' Setting EditFlag after the transfer replaces whatever the transfer left there with the
        ' mapped value.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
