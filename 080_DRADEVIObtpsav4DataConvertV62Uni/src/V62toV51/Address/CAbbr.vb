' Converts V62 address book entries into V51 entries, either as new collections or by overwriting
' entries already in a V51 list. CreateCollection and MoveCollection filter source entries through
' IsEnableSendMode and copy fields one by one through ConvertItem, which maps the edit flag with
' Common.CCommon.GetEditFlag. MoveCollection needs a V51 list that already holds entries marked
' Modified or Appended, and it fills them in list order from eligible source entries. Convert
' takes a separate path: it keeps every entry, applies V51 defaults, then copies matching
' properties by reflection. All members are Shared, so the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace V62toV51.Address

    ''' <summary>
    ''' Converts V62 address book entries to V51. CreateCollection and MoveCollection leave out
    ''' entries whose send mode is network, server or SIP fax. Convert keeps every entry.
    ''' </summary>
    Public Class CAbbr

        'V62 collection converts to V51 collection
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection

            ' A new V51 collection is built on each call and sourceList is only read; an empty
            ' source gives an empty collection.
            Dim destList As New DataObjectV51.Device.Address.CAbbrCollection

            'For each all items, convert to V51 item
            For Each sourceItem As DataObjectV62.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered or SipFax are skipped, so destList can
                ' be shorter than sourceList and its positions need not match the source
                ' positions.
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing makes ConvertItem create a new V51 entry for each source
                    ' item.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList

        End Function

        '==============================================================================
        ''' <summary>
        ''' 指定されたStartIndexをもとに、変更したデータを移行する
        ''' </summary>
        ''' <param name="sourceList">ユニティ元オブジェクト</param>
        ''' <param name="destList">ユニティ移行先オブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <remarks></remarks>
        '==============================================================================
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, ByRef destList As DataObjectV51.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            'Target Listの開始から最終番号までのList作成
            Dim intConvertIndexList() As Integer = Nothing
            ' The loop index, the number of target slots found and the number of slots filled all
            ' start at zero, so the function returns 0 when there is nothing to fill.
            Dim i As Integer = 0
            Dim intConvertCount As Integer = 0
            Dim intMoveCount As Integer = 0

            'インデックス番号でチェックを行う
            'その後、配列数作成
            If intStartIndex <= destList.Count - 1 Then
                ' Nothing is changed and 0 is returned unless intStartIndex is below
                ' destList.Count. A start beyond the last index leaves the list
                ' untouched.
                For i = intStartIndex To destList.Count - 1
                    ' Only V51 entries marked Modified or Appended become targets, and the other
                    ' entries in the range are left as they are. Example: destList holds 5
                    ' entries, intStartIndex is 2, entries 2 and 4 are Modified and entry 3 is
                    ' not, so intConvertIndexList becomes {2, 4} and intConvertCount is 2.
                    Select Case destList(i).EditFlag
                        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per match, so its length always
                            ' equals intConvertCount, and it stays Nothing when nothing matches.
                            ReDim Preserve intConvertIndexList(intConvertCount)
                            intConvertIndexList(intConvertCount) = i
                            intConvertCount = intConvertCount + 1
                    End Select
                Next

                '対象の変換IndexがNothingでなかったら更新作業を行う
                If intConvertCount > 0 Then
                    '変更したIndexをもとにデータの移行作業を行う
                    For Each sourceItem As DataObjectV62.Device.Address.CAbbr In sourceList
                        ' Source entries are matched to target slots only by order, not by AbbrNo
                        ' or any other key. The first eligible source entry fills the first
                        ' collected slot, the second fills the next, and so on. A source entry
                        ' counts only if it is Registered, Modified or Deleted and also passes
                        ' IsEnableSendMode.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(sourceItem) = True Then
                                    ' Once every collected slot has been filled, the remaining
                                    ' source entries are ignored. With the slots {2, 4} above, a
                                    ' third eligible source entry ends the loop and the function
                                    ' returns 2. If there are fewer eligible source entries than
                                    ' slots, the trailing slots keep their old content and the
                                    ' return value is below intConvertCount.
                                    If intMoveCount >= intConvertCount Then Exit For
                                    ' The target entry was already read for its EditFlag, so it is
                                    ' not Nothing. ConvertItem therefore overwrites its fields in
                                    ' place instead of creating a new object, and its EditFlag is
                                    ' replaced by the mapped source flag.
                                    ConvertItem(sourceItem, destList(intConvertIndexList(intMoveCount)))
                                    intMoveCount = intMoveCount + 1
                                End If
                        End Select
                    Next
                End If
            End If

            'Return データ変換したデータの件数を返す
            Return intMoveCount

        End Function

        '----------------------------------------------------------------------------------------------
        '　機能：変換の対象となる各Send機能の判定
        ' 引数：source（V62アドレス帳）
        ' 戻値：IF/W-Fax設定が無効なアドレスであればTrueを返す
        '----------------------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV62.Device.Address.CAbbr) As Boolean
            ' This check decides eligibility only for CreateCollection and MoveCollection, because
            ' Convert does not call it.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV62.Device.Common.CEnumDefine.SendModeType.SipFax
                    '本関数でのFaxタイプの設定は不要
                    Return False
            End Select
            ' Any send mode not listed above counts as eligible.
            Return True
        End Function

        '==============================================================================
        ''' <summary>
        ''' convert each item
        ''' if set SendMode = NON Fax then Why bother of analysis ?
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '==============================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr

            'Create Dest Object
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller that passes a variable holding Nothing gets that
                ' variable set to this new object, and the same object is also returned.
                dest = New DataObjectV51.Device.Address.CAbbr
            End If

            ' Fields are copied one at a time, so a V62 property not named here is not carried
            ' into V51. A V51 property not named here keeps the value dest already had: its
            ' constructor value for a new object, or the old value when MoveCollection reuses an
            ' entry.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' A new ReferLicence replaces whatever dest held. Access is always set to "Level"
                ' with group "0", and only the level comes from the source, so V62 group-based
                ' access is not carried over.
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence

                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into sub-objects that dest already holds; only
                ' ReferLicence above is replaced by a new object.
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

                        ' The send mode is copied as it is, and every address-mode block below is
                        ' copied whichever mode is selected, so data for modes not in use is
                        ' carried along too.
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

                        ' The S/MIME fields are copied one at a time into the SmimeSetting object
                        ' dest already has, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize                   'UT4-4264 add
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' Fax settings are copied the same way as the send settings; only the Ifax
                ' resolution flags below need a change of type.
                With .FaxConfiguration
                    'NetworkFaxMode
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

                    'FaxSendMode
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

                    'IfaxMode
                    With .IfaxMode

                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V62 holds these resolution flags as strings, while V51 holds
                                ' Booleans. An empty V62 value becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            With .PaperCapability
                                ' Paper width and compression flags are copied without conversion,
                                ' unlike the resolution flags above.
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

                ' The edit flag is set last and mapped through GetEditFlag rather than copied,
                ' because V62 and V51 each use their own EEditFlag enum.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' This is the object the caller passed in dest, or the new one created above when dest
            ' was Nothing.
            Return dest

        End Function

        ''' <summary>
        ''' Converts a V62 flag string to Boolean.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            'V62では空白の状態があるため考慮する
            If strParam = "" Then
                ' VB string comparison treats Nothing as equal to "", so a missing value also
                ' returns False here.
                Return False
            End If

            ' CType from String to Boolean accepts "True" or "False" in any letter case, and
            ' numeric text, where zero gives False and any other number gives True. Any other text
            ' throws InvalidCastException, which is not caught here and so propagates out of
            ' ConvertItem and its callers.
            Return CType(strParam, Boolean)
        End Function

        '----------------------------------------------------------------------------------------------
        '　機能：アドレス帳項目を全件変換する
        ' 引数：V62 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV62アドレス帳の属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send mode filter is applied, so destList gets one entry
            ' per source entry in the same order.
            Dim destList As New DataObjectV51.Device.Address.CAbbrCollection

            'For each all items, convert to V51 item
            For Each sourceItem As DataObjectV62.Device.Address.CAbbr In sourceList
                ' This calls the single-item overload, not ConvertItem, so entries here get V51
                ' defaults plus a reflection copy instead of the explicit field mapping and the
                ' fixed ReferLicence values.
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        '----------------------------------------------------------------------------------------------
        '　機能：アドレス帳項目を個別変換する
        ' 引数：V62 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV62アドレス帳の属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            ' A new object is created every time, so Convert never reuses an existing V51 entry.
            Dim dest As New DataObjectV51.Device.Address.CAbbr

            'V51 Default Values
            dest.SetDefault(True)

            '----------------------------
            'V62 Object -> V51 Object Copy same values.
            '----------------------------
            Dim destObject As Object = dest
            ' The defaults set just above come first, so the transfer overwrites them wherever it
            ' copies a matching property, and properties it leaves alone keep their V51 defaults.
            ' Swapping the two steps would reset the copied values to defaults.
            CTransferByReflection.Transfer(source, destObject)

            '----------------------------
            ' Set V51 only properties
            '----------------------------
            '(No Copy Properties)

            '----------------------------
            ' Edit Flag
            '----------------------------
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' The returned entry's EditFlag is the GetEditFlag mapping of the source flag, because
            ' that assignment runs after the transfer, whatever the transfer wrote there.
            Return dest
        End Function

    End Class

End Namespace
