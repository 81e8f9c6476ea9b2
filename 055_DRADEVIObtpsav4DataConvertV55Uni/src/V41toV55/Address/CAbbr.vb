' Converts V41 abbreviated-address entries into V55 entries. CreateCollection builds a new V55
' collection. It keeps only sources that pass IsEnableSendMode and copies each one field by field
' through ConvertItem. MoveCollection instead reuses V55 slots already flagged Deleted or Modified
' at or after a start index, writing eligible V41 items into them through the same ConvertItem
' while keeping each slot's own AbbrNo. The Convert overloads give each V55 object default values,
' copy same-named properties by reflection and apply no send-mode filter; every path ends by
' mapping EditFlag through CCommon.GetEditFlag.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter

Namespace V41toV55.Address
Public Class CAbbr

    ''' <summary>
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元Collection</param>
    ''' <returns>複製先Collection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection

        ' A new collection is created on each call, so an empty sourceList gives an empty result.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In sourceList
            ' Only items whose send mode is accepted are added, so the result can be shorter than
            ' sourceList. Passing Nothing as dest makes ConvertItem create the V55 object that is
            ' added.
            If IsEnableSendMode(source) = True Then
                'ExMode制約：送信タイプがSMBの短縮は取り込まない
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList

    End Function

    ''' <summary>
    ''' 違いを補正しながプロパティを複製
    ''' </summary>
    ''' <param name="sourceList">複製元のList</param>
    ''' <param name="destList">複製先のList</param>
    ''' <param name="intStartIndex">複製先のList開始Index</param>
    ''' <returns>移動した数</returns>
    ''' <remarks>変更があるアイテムのみ上書きする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer


        Dim ii As Integer
        Dim jj As Integer
        ' arryIndex holds, in ascending order, the destination indices that may be overwritten. It
        ' stays Nothing when none are found.
        Dim arryIndex() As Integer = Nothing
        ' intCount is the number of reusable slots found. intdestListIndex counts the slots filled
        ' so far and is also the return value.
        Dim intCount As Integer = 0
        Dim intdestListIndex As Integer = 0


        With destList
            ' A start index past the last item skips all work, and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For ii = intStartIndex To .Count - 1
                    ' Only slots flagged Deleted or Modified are collected as reusable. Items with
                    ' any other flag are left untouched.
                    Select Case .Item(ii).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match and keeps earlier entries.
                            ' Example: with Count 5, start 1, slot 1 Modified and slot 3 Deleted,
                            ' arryIndex becomes {1, 3} and intCount becomes 2.
                            ReDim Preserve arryIndex(intCount)
                            arryIndex(intCount) = ii
                            intCount += 1
                    End Select
                Next
                ' With no reusable slot the source list is never read, and 0 is returned.
                If intCount > 0 Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In sourceList
                        ' Source items flagged Appended, Registered or Modified are candidates.
                        ' Any other flag is skipped without using a slot.
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Slots are filled in index order, and once intdestListIndex
                                ' reaches intCount any further candidates are dropped. Continuing
                                ' the example, three eligible sources fill slots 1 and 3, the
                                ' third is ignored, and 2 is returned.
                                If IsEnableSendMode(source) = True AndAlso intdestListIndex < intCount Then
                                    'ExMode制約：送信タイプがSMBの短縮は取り込まない
                                    Dim strAbbrNo As String = .Item(arryIndex(intdestListIndex)).AbbrNo
                                    ' The slot is not Nothing, so ConvertItem updates the existing
                                    ' object in place instead of creating one. The slot's EditFlag
                                    ' becomes the mapped source flag.
                                    ConvertItem(source, .Item(arryIndex(intdestListIndex)))
                                    .Item(arryIndex(intdestListIndex)).AbbrNo = strAbbrNo
                                    intdestListIndex += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns the number of slots overwritten, from 0 to intCount. Source items left over
        ' because the slots ran out are not reported.
        Return intdestListIndex

    End Function

    ''' <summary>
    ''' 変換元の送信タイプが取り込み可能か判定
    ''' </summary>
    ''' <param name="source">変換元の短縮単体</param>
    ''' <returns>取り込み可能ならTrue</returns>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
        '2016.02.23 enable transmision data for unity in vista hwttg v2.0 add D Form code begin
        Select Case source.WhatIsMySendMode()
            ' The only send mode rejected is NotRegistered. Every other value returned by
            ' WhatIsMySendMode falls to Case Else and is accepted.
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
        '2016.02.23 enable transmision data for unity in vista hwttg v2.0 add D Form code end

    End Function


    ''' <summary>
    ''' Copies one V41 entry into a V55 entry, group by group. dest is ByRef: when it is Nothing, a
    ''' new object is created and the caller's variable receives it as well as the return value.
    ''' When dest is supplied, the existing object is overwritten field by field and returned.
    ''' Nested groups such as SendConfiguration and FaxConfiguration are written through dest's
    ''' existing sub-objects, not replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr

        'Nullなら新規作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr

        With dest

            '直接コピー

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced rather than copied, so whatever dest held there before is
            ' discarded. The new object always has use mode "Level" and group number "0", and only
            ' the possible level comes from the source.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter.CReferLicence

            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"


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
                        '※Ou, CcInfoは、Google以降だめ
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
                    ' Both numbers inside AddressInfo are copied from the source as they stand.
                    ' MoveCollection restores only the top-level AbbrNo, so AddressInfo.AbbrNo of
                    ' a reused slot still takes the source value.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '2009.06.22 SMIME情報更新 begin
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    '2009.06.22 SMIME情報更新 end

                End With

            End With

            ' Fax settings are assigned group by group into dest's existing FaxConfiguration.
            ' Values such as the timer hour and minute are passed through without any range check.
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

                With .IfaxMode                  'Ifaxはないが、念のためコピーしておく(データがないから何もコピーされない)
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V41 resolution values are strings. ChengeBoolean turns an empty
                            ' string into False and otherwise parses it, so text that is neither a
                            ' boolean word nor a number throws during the conversion.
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


            ' The V41 flag is translated by CCommon.GetEditFlag and not cast, because the two
            ' versions use separate EEditFlag enums.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts a V41 string flag to Boolean for the resolution fields in ConvertItem.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, Nothing compares equal to "", so a missing value also yields False
        ' instead of reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case and numeric text, where "0" gives
            ' False and any other number gives True. Other text raises InvalidCastException.
            Return CBool(strParam)
        End If


    End Function


    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元Collection</param>
    ''' <returns>複製先Collection</returns>
    Public Shared Function Convert(ByVal sourceList As  _
                                   DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection)  _
                            As  _
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this converts and adds every source item with no send-mode
        ' filter. An empty source gives an empty collection.
        Dim destList As New  _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元単体</param>
    ''' <returns>複製先単体</returns>
    Public Shared Function Convert(ByVal source As  _
                                   DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr)  _
                            As  _
                            DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr

        ' SetDefault runs before Transfer, so values copied by reflection win over what it sets,
        ' and properties Transfer does not match keep SetDefault's values. EditFlag is assigned
        ' last, so the mapped value replaces anything copied under that name.
        Dim dest As  _
            New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr

        'デフォルト値を設定
        dest.SetDefault(True)

        'PropertyNameが同じもの全てを複製
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'EditFlagを設定
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
