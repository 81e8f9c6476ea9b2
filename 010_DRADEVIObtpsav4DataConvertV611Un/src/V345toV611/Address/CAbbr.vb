' Converts abbreviated-address entries from the V345 data objects into V611 ones, by two separate
' routes. CreateCollection and MoveCollection use IsEnableSendMode to skip entries whose send mode
' is not enabled, then pass each remaining entry to ConvertItem. ConvertItem copies the fields one
' by one into a new or existing V611 entry. MoveCollection does not add entries: it overwrites
' existing destination entries that are flagged Modified, in order. The Convert overloads skip the
' send-mode check: each entry is given defaults, then copied by reflection.
Namespace V345toV611.Address
Public Class CAbbr

    ''' <summary>
    ''' 前回バージョンのファイルよりコレクションを作成する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection

        ' The result is always a new collection, so the caller's lists are never changed. Entries
        ' that fail the send-mode check are dropped, so the result can be shorter than the source,
        ' and an empty source gives an empty collection.
        Dim desetList As New DataObjectV611.Device.Address.CAbbrCollection

        ' Source order is kept, because kept entries are appended one at a time.
        For Each src As DataObjectV345.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(src) = True Then
                '送信モードが有効であればDataVision投入
                desetList.Add(CAbbr.ConvertItem(src, Nothing))
            End If
        Next

        ' Each added item was built by ConvertItem with Nothing as the destination, so every item
        ' is a newly created object.
        Return desetList

    End Function

    ''' <summary>
    ''' 編集データのコピーを行う
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intPoint collects the destination indexes to overwrite and intChCount counts them.
        ' intCopyCount counts the overwrites done and is the return value.
        Dim I As Integer
        Dim intChCount As Integer = 0
        Dim intPoint As Integer() = Nothing
        Dim intCopyCount As Integer = 0

        ' Nothing is scanned when intStartIndex is beyond Count - 1, so 0 is returned. This
        ' includes an empty destList.
        If intStartIndex <= destList.Count - 1 Then
            'コピー先データと対象データがいれば


            'コピー対象データの比較インデックスの取得
            For I = intStartIndex To destList.Count - 1
                ' Only destination entries whose EditFlag is Modified are recorded as slots. For
                ' example, with intStartIndex 1 and flags at 1..3 of Modified, other, Modified,
                ' intPoint becomes {1, 3} and intChCount becomes 2.
                Select Case destList(I).EditFlag
                    Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                    DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' intPoint starts as Nothing. ReDim Preserve creates the array on the
                        ' first match and then grows it by one, keeping the indexes already
                        ' stored.
                        ReDim Preserve intPoint(intChCount)
                        intPoint(intChCount) = I
                        intChCount += 1
                End Select
            Next I

            ' With no recorded slots, the source is never scanned and 0 is returned.
            If intChCount > 0 Then
                'コピー元データの上書きコピーを行う

                For Each srcData As DataObjectV345.Device.Address.CAbbr In sourceList
                    ' Only source entries flagged Registered or Modified are candidates; entries
                    ' with any other flag are skipped.
                    Select Case srcData.EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                            '変更されているならば
                            If IsEnableSendMode(srcData) = True AndAlso intCopyCount < intChCount Then
                                'コピー
                                CAbbr.ConvertItem(srcData, destList(intPoint(intCopyCount)))
                                ' The k-th qualifying source entry overwrites the k-th recorded
                                ' slot in place. The intCopyCount < intChCount test stops copying
                                ' once every slot is filled. For example, 3 qualifying sources and
                                ' 2 slots give 2 copies, and the third source is ignored. With
                                ' fewer sources than slots, the remaining slots are left
                                ' untouched.
                                intCopyCount += 1
                            End If
                    End Select
                Next srcData

            End If
        End If

        ' The return value is the number of destination entries actually overwritten, from 0 up to
        ' the number of Modified slots found.
        Return intCopyCount

    End Function

    ''' <summary>
    ''' 送信モードチェック処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV345.Device.Address.CAbbr) As Boolean
        ' Enabled is the default, so any send mode not named below counts as enabled.
        Dim isEnable As Boolean = True

        '送信モードチェック
        Select Case source.WhatIsMySendMode
            ' Only NotRegistered and Fax make an entry ineligible for CreateCollection and
            ' MoveCollection.
            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                isEnable = False
            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax
                isEnable = False
            Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                isEnable = False
        End Select

        ' Returns True unless the send mode was NotRegistered or Fax.
        Return isEnable

    End Function


    ''' <summary>
    ''' アイテムの転送処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr

        ' A new V611 entry is created only when dest is Nothing. Because dest is ByRef, the
        ' caller's variable then refers to that new object. Otherwise the given object is
        ' overwritten in place, which is how MoveCollection updates its slots.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
            ' "Level" and ReferGroupNo to "0"; only ReferPossibleLevel comes from the source, so
            ' the source's other licence fields are not carried over.
            .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' SendConfiguration and its nested objects are not created here. The values are
            ' written into whatever sub-objects dest already holds.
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
                    ' The send mode is copied as is, and every per-mode block below is copied
                    ' whatever the mode is, so the settings of unused modes are carried over too.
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

                    With .SmimeSetting
                        .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            ' FaxConfiguration is filled the same way: its nested objects are written into, not
            ' replaced.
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
                            ' The source holds resolution capabilities as strings, while the
                            ' destination holds booleans. ChengeBoolean turns an empty string into
                            ' False.
                            .IsResol200_100 = CAbbr.ChengeBoolean( _
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CAbbr.ChengeBoolean( _
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CAbbr.ChengeBoolean( _
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CAbbr.ChengeBoolean( _
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CAbbr.ChengeBoolean( _
                                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' The edit flag is not copied directly; it is mapped to the V611 value through
            ' GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


        End With

        Return dest

    End Function

    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string, or Nothing (which VB treats as equal to ""), gives False. Any other
        ' text goes to CBool, which accepts "True"/"False" or numeric text (e.g. "1" gives True,
        ' "0" gives False) and throws InvalidCastException for anything else.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this applies no send-mode check: every source entry is converted
    ''' and appended, in order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection

        Dim desetList As New DataObjectV611.Device.Address.CAbbrCollection

        For Each src As DataObjectV345.Device.Address.CAbbr In sourceList
            desetList.Add(CAbbr.Convert(src))
        Next

        Return desetList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr

        Dim dest As New DataObjectV611.Device.Address.CAbbr()

        ' Defaults are set before the reflection transfer, so any member the transfer does not
        ' write keeps the value that SetDefault gave it.
        dest.SetDefault(True)

        ' dest is passed as Object to match the transfer's parameter type.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        ' EditFlag is set after the transfer, so the mapped value replaces whatever the transfer
        ' wrote there.
        dest.EditFlag = V345toV611.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
