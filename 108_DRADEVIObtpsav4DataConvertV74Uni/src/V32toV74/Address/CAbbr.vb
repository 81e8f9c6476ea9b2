' Converts address book entries from the V32 object model into V74 objects, either by building a
' new V74 collection or by writing converted entries into chosen slots of an existing one.
' CreateCollection and MoveCollection both pass each source entry through IsEnableSendMode and
' hand the survivors to ConvertItem. ConvertItem copies the fields into a given V74 entry, or into
' a new one when none is given. MoveCollection reuses only destination slots whose edit flag is
' Changed or Deleted, and each reused slot keeps its own AbbrNo. All members are shared and keep
' no state between calls.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V32toV74.Common.CCommon

Namespace V32toV74.Address
Public Class CAbbr
    ''' <summary>
    ''' 目次登録情報を作成
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V3.DataObjectV32.Device.Address.CAbbrCollection) As V4.DataObjectV74.Device.Address.CAbbrCollection
        ' An empty source gives an empty collection. Unlike MoveCollection, entries are kept
        ' whatever their edit flag, and only the send mode check drops any.
        Dim destList As New V4.DataObjectV74.Device.Address.CAbbrCollection

        ' 不要SendModeを削除する
        For Each sourceItem As V3.DataObjectV32.Device.Address.CAbbr In sourceList
            If Not CAbbr.IsEnableSendMode(sourceItem) Then
                Continue For
            End If
            ' Passing Nothing makes ConvertItem create a new V74 entry for each kept source item,
            ' so no destination object is used by two entries.
            destList.Add(CAbbr.ConvertItem(sourceItem, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 目次登録情報をマージする
    ''' </summary>
    ''' <param name="sourceList">送り元</param>
    ''' <param name="destList">送り先</param>
    ''' <param name="intStartIndex">送り先のマージを開始するI/Ｆ</param>
    ''' <returns>実際に送り先へマージを行った数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V3.DataObjectV32.Device.Address.CAbbrCollection,
                                          ByRef destList As V4.DataObjectV74.Device.Address.CAbbrCollection,
                                          ByVal intStartIndex As Integer) As Integer
        ' Counts the slots filled so far. It is also the read position in arrayList and the value
        ' returned.
        Dim intDestListIndex As Integer = 0
        With destList
            Dim arrayList() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim i As Integer = 0
            ' Returns 0 when intStartIndex is beyond the last index. For example, with Count 5
            ' and start 5, no slot is examined.
            If .Count <= intStartIndex Then
                Return intDestListIndex
            End If

            ' 更新のターゲットになるインデックスを保持
            For i = intStartIndex To .Count - 1
                Select Case .Item(i).EditFlag
                    Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Changed,
                        V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted

                        ' ReDim Preserve grows the array by one element per match and keeps the
                        ' indexes already stored.
                        ReDim Preserve arrayList(intCount)
                        arrayList(intCount) = i
                        intCount += 1
                End Select
            Next
            ' With no reusable slot the source is never read and 0 is returned.
            If 0 = intCount Then
                Return intDestListIndex
            End If

            ' sourceListの有効なアイテムのみ、destListに上書き
            For Each sourceItem As V3.DataObjectV32.Device.Address.CAbbr In sourceList
                Select Case sourceItem.EditFlag
                    Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended,
                        V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered,
                        V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Deleted source entries and unsupported send modes consume no slot. The
                        ' merge stops once every collected slot has been used.
                        If CAbbr.IsEnableSendMode(sourceItem) Then
                            ' Example: dest Count 6, start 2, and only items 3 and 5 Changed gives
                            ' arrayList {3, 5} and intCount 2. With three valid source entries,
                            ' the first two fill items 3 and 5. The third meets 2 <= 2, so the
                            ' loop ends and 2 is returned.
                            If intCount <= intDestListIndex Then
                                Exit For
                            End If
                            ' ConvertItem overwrites AbbrNo with the source number, so the slot's
                            ' own number is saved here and written back afterwards. The slot takes
                            ' the source content and edit flag but keeps its number.
                            Dim strAbbrNo As String = .Item(arrayList(intDestListIndex)).AbbrNo
                            CAbbr.ConvertItem(sourceItem, .Item(arrayList(intDestListIndex)))
                            .Item(arrayList(intDestListIndex)).AbbrNo = strAbbrNo
                            intDestListIndex += 1
                        End If
                End Select
            Next
        End With
        ' The result is the number of slots overwritten, never more than the number of Changed or
        ' Deleted slots collected.
        Return intDestListIndex
    End Function

    ''' <summary>
    ''' SendModeを取得する
    ''' </summary>
    ''' <param name="source">アドレス帳情報</param>
    ''' <returns>変換可能なSendModeか否か</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As V3.DataObjectV32.Device.Address.CAbbr) As Boolean
        ' Returns False only when WhatIsMySendMode reports NotRegistered and True for every other
        ' send mode, so both callers drop entries reporting NotRegistered.
        Select Case source.WhatIsMySendMode()
            Case V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.Address.CAbbr, ByRef dest As V4.DataObjectV74.Device.Address.CAbbr) As V4.DataObjectV74.Device.Address.CAbbr
        ' When dest is Nothing a new entry is created, and because dest is ByRef the caller's
        ' variable receives it too. A given dest is updated in place and also returned.
        If dest Is Nothing Then
            dest = New V4.DataObjectV74.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced by a new object. UseReferLicence is fixed to Level
            ' and ReferGroupNo to 0, and only ReferPossibleLevel comes from the source.
            .ReferLicence = New V4.DataObjectV74.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            ' From here on, fields are written into nested objects that dest already holds. This
            ' method creates none of SendConfiguration, FaxConfiguration or their child objects.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                .NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                .NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                .EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                .EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo
                    ' SendMode is copied together with every per-mode address block below (FTP,
                    ' SMB, box, fax, Ifax, SIP fax, IP address fax, WebDAV), so each block carries
                    ' over whichever mode is set.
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
                    ' This AbbrNo belongs to AddressInfo and is separate from the entry's
                    ' top-level AbbrNo, which is the one MoveCollection restores.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            ' Fax settings are copied field by field into the groups dest already holds: network
            ' fax model, common line and scan options, send options with timer, and Ifax
            ' capability.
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
                    ' The timer enable flag, hour and minute are copied as separate values with no
                    ' range check.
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
                        ' The Ifax capability and resolution values go through ChengeBoolean into
                        ' Is-prefixed properties. The paper and compression flags further down are
                        ' assigned directly.
                        .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
            ' The edit flag is derived from the source flag by GetEditFlag. In MoveCollection this
            ' replaces the Changed or Deleted flag that made the slot reusable.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function
End Class
End Namespace
