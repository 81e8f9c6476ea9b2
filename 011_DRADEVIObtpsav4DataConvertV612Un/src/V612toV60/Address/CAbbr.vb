' Converts address-book abbreviation entries from the V612 data objects to their V60 counterparts
' along two separate paths. CreateCollection and MoveCollection both use IsEnableSendMode to drop
' entries whose send mode is NotRegistered. Both then hand each remaining entry to ConvertItem,
' which copies fields one by one and fixes the V60 reference-licence values. MoveCollection writes
' into slots of an existing V60 collection rather than building a new one. The Convert overloads
' take every entry without send-mode filtering, start from a defaulted V60 object and copy members
' by reflection. Every path ends by deriving the V60 edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Imports DefDataObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DefCmnDataObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DefDataObj = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DefCmnDataObj = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V612toV60.Address
Public Class CAbbr

#Region "Public Method(メソッド)ー[Public Function]ー"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定のCAbbrCollection型オブジェクトを元に、CAbbrCollection型オブジェクトを生成します。
    ''' </summary>
    ''' <param name="sourceList">[IN]コピー元のCAbbrCollection型オブジェクト</param>
    ''' <returns>変換されたCAbbrCollection型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DefDataObj.CAbbrCollection) As DefDataObj60.CAbbrCollection
        ' The result starts empty. An empty source, or one where every entry is filtered out,
        ' therefore yields an empty collection rather than Nothing.
        Dim destList As New DefDataObj60.CAbbrCollection
        For Each item As DefDataObj.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are skipped, so the result can be shorter
            ' than the source. The entries that remain keep their relative order.
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem create the new V60 entry that is added here.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定のCAbbrCollection型オブジェクトを元に、存在するCAbbr型オブジェクトの構成をコピーし、
    '''   指定されたデータ構造のCAbbr型オブジェクトを返す
    ''' </summary>
    ''' <param name="sourceList">[IN]コピー元のCAbbrCollection型オブジェクト</param>
    ''' <param name="destList">[OUT]コピー先のCAbbr型オブジェクト</param>
    ''' <param name="intStartIndex">[IN]検索開始位置</param>
    ''' <returns>変換したアイテムの数</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DefDataObj.CAbbrCollection, _
                                          ByRef destList As DefDataObj60.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Counts the source entries converted. It moves in step with intSourceIndexListCount, so
        ' the two end up equal.
        Dim count As Integer = 0
        ' Holds the destination indices to fill and grows by one element per match. It stays
        ' Nothing when no slot qualifies, which is why every later read is guarded by
        ' intDestIndexListCount.
        Dim intDestIndexList() As Integer = Nothing
        Dim intDestIndexListCount As Integer = 0
        ' Counts the recorded slots already filled. It indexes intDestIndexList and also serves as
        ' the stop condition of the source loop.
        Dim intSourceIndexListCount As Integer = 0

        With destList
            '新規追加されたアイテムのインデックス を格納しておく。
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Only V60 entries flagged Appended or Modified are recorded, and every other
                    ' entry from intStartIndex on is left alone. Example: with a start of 3 and
                    ' entries 3 to 6 flagged [other, Appended, other, Modified], slots 4 and 6 are
                    ' recorded.
                    If .Item(i).EditFlag = DefCmnDataObj60.CEnumDefine.EEditFlag.Appended Or _
                        .Item(i).EditFlag = DefCmnDataObj60.CEnumDefine.EEditFlag.Modified Then
                        ' ReDim Preserve enlarges the array to intDestIndexListCount + 1 elements
                        ' while keeping earlier values. The recorded slots therefore stay in
                        ' ascending order.
                        ReDim Preserve intDestIndexList(intDestIndexListCount)
                        intDestIndexList(intDestIndexListCount) = i
                        intDestIndexListCount += 1
                    Else
                        '編集されたアイテムは対象外
                    End If
                Next i
            End If

            '対象がある場合、ソース側から該当するアイテムを抜き出し、置き換える
            If intDestIndexListCount > 0 Then
                ' Source items are paired with destination slots purely by order. Example: slots
                ' recorded at 5 and 7, source items [Add A, Delete B, Replace C]. A goes into slot
                ' 5, C into slot 7, and the result is 2. Qualifying source items beyond the
                ' recorded slots are not moved.
                For Each item As DefDataObj.CAbbr In sourceList
                    ' Stops as soon as every recorded slot has been filled. This also keeps
                    ' intDestIndexList from being read past its end.
                    If intSourceIndexListCount >= intDestIndexListCount Then Exit For
                    ' Branches on the V612 edit flag. Appended, OnErrorDuplicate and Modified
                    ' entries with a usable send mode each take the next recorded slot, while
                    ' other flags, including Deleted, take nothing.
                    Select Case item.EditFlag
                        Case DefCmnDataObj.CEnumDefine.EEditFlag.Registered
                            'NOP・・・未定義のため無視
                        Case DefCmnDataObj.CEnumDefine.EEditFlag.Registered
                            'NOP・・・永続データに書かないため無視
                        Case DefCmnDataObj.CEnumDefine.EEditFlag.Appended
                            '追加
                            If IsEnableSendMode(item) Then
                                ' ConvertItem overwrites the existing V60 entry at the recorded
                                ' slot field by field, including its edit flag, rather than
                                ' replacing it with a new object.
                                ConvertItem(item, .Item(intDestIndexList(intSourceIndexListCount)))
                                intSourceIndexListCount += 1
                                count += 1
                            End If


                        Case DefCmnDataObj.CEnumDefine.EEditFlag.Deleted
                            '削除・・・SendModeを持たず削除コマンドを受けても何も行わない。
                        Case DefCmnDataObj.CEnumDefine.EEditFlag.OnErrorDuplicate
                            '更新
                            If IsEnableSendMode(item) Then
                                ' Same slot-filling step as for Appended, so an OnErrorDuplicate
                                ' entry also overwrites the next recorded slot.
                                ConvertItem(item, .Item(intDestIndexList(intSourceIndexListCount)))
                                intSourceIndexListCount += 1
                                count += 1
                            End If


                        Case DefCmnDataObj.CEnumDefine.EEditFlag.Modified
                            '置き換え
                            If IsEnableSendMode(item) Then
                                ' Same slot-filling step again. The order of source entries, not
                                ' their flag, decides which slot each one lands in.
                                ConvertItem(item, .Item(intDestIndexList(intSourceIndexListCount)))
                                intSourceIndexListCount += 1
                                count += 1
                            End If

                    End Select
                Next
            End If

        End With

        ' The result is the number of destination slots overwritten, which is at most the number
        ' of slots recorded from intStartIndex.
        Return count

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   引数のSendModeはV60に存在するか
    ''' </summary>
    ''' <param name="source">[IN]変換元のCAbbr型オブジェクト</param>
    ''' <returns>Trueなら存在するモード、Falseなら存在しないモード</returns>
    ''' --------------------------------------------------------------------------------
    Private Shared Function IsEnableSendMode(ByVal source As DefDataObj.CAbbr) As Boolean

        ' Only the NotRegistered result of WhatIsMySendMode is rejected. Any other send mode
        ' counts as present in V60, so both collection-building methods keep the entry.
        Select Case (source.WhatIsMySendMode())
            Case DefCmnDataObj.CEnumDefine.SendModeType.NotRegistered, _
                 DefCmnDataObj.CEnumDefine.SendModeType.NotRegistered, _
                 DefCmnDataObj.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CAbbr 型オブジェクトを元に、指定されたデータ構造のCAbbr型オブジェクトを返す
    ''' </summary>
    ''' <param name="source">[IN]変換元のCAbbr 型オブジェクト</param>
    ''' <param name="dest">[IN/OUT]変換先のCAbbr型オブジェクト</param>
    ''' <returns>変換先のCAbbr 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DefDataObj.CAbbr, ByRef dest As DefDataObj60.CAbbr) As DefDataObj60.CAbbr

        '-- 戻り値がNothingの場合には生成しておく。
        If (dest Is Nothing) Then
            ' Because dest is ByRef, the caller's variable also receives this new entry, not just
            ' the return value.
            dest = New DefDataObj60.CAbbr
        End If

        With dest

            '------------------------------------------------------------
            '-- 追加 / 置き換え

            .AbbrNo = source.AbbrNo
            ' Top-level identity and flag fields are copied unchanged.
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The reference licence is always rebuilt rather than copied. UseReferLicence is
            ' forced to "Level" and ReferGroupNo to "0" whatever the source holds, and only
            ' ReferPossibleLevel comes from the V612 entry.
            .ReferLicence = New DefDataObj60.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The nested With blocks write into sub-objects that dest already holds, and apart
            ' from ReferLicence this method creates none of them. These sub-objects must therefore
            ' exist on both source and dest, or the member access fails with a
            ' NullReferenceException.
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
                    ' Every per-mode block below is copied whatever SendMode holds. Settings for
                    ' modes other than the selected one therefore carry across as well.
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

                    ' S/MIME fields are written member by member into dest's existing
                    ' SmimeSetting, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ' Fax settings follow the same field-for-field pattern, with no conversion of values,
            ' except for the resolution flags further down.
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
                            ' The V612 resolution flags are strings and V60 expects Booleans.
                            ' ChengeBoolean turns an empty string into False, so a missing value
                            ' reads as not supported.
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

            ' Set last, deriving the V60 flag from the V612 one through CCommon.GetEditFlag. On a
            ' slot reused by MoveCollection, this replaces the Appended or Modified flag the slot
            ' had before.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' Returns the same object held in dest, whether the caller supplied it or it was created
        ' above.
        Return dest

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   対象文字列の中身で返却するBoolを変更する
    ''' </summary>
    ''' <param name="strParam">[IN]対象文字列</param>
    ''' <returns>取得した結果</returns>
    ''' --------------------------------------------------------------------------------
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim ret As Boolean = False
        ' Under VB string comparison Nothing equals "". A Nothing argument therefore also takes
        ' this branch and yields False.
        If "" = strParam Then
            ret = False
        Else
            ' CType accepts "True" or "False" in any letter case, and numeric text where zero
            ' gives False and any other number gives True. Other text throws InvalidCastException,
            ' which this method does not catch.
            ret = CType(strParam, Boolean)
        End If
        Return (ret)
    End Function

#Region "Convert Method"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CAbbrCollection 型オブジェクトを簡素化した上で、指定されたデータ構造のCAbbrCollection 型オブジェクトを返す
    '''   簡素化にてNOT_USE状態のデータは削除される
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元のCAbbrCollection 型オブジェクト</param>
    ''' <returns>変換先のCAbbrCollection 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DefDataObj.CAbbrCollection) As DefDataObj60.CAbbrCollection

        Dim destList As New DefDataObj60.CAbbrCollection
        ' Every source entry is converted here, with no send-mode check. The result has exactly
        ' one V60 entry per V612 entry, in the same order.
        For Each item As DefDataObj.CAbbr In sourceList
            destList.Add(Convert(item))
        Next

        Return destList

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CAbbr 型オブジェクトを元に、指定されたデータ構造のCAbbr 型オブジェクトを返す
    ''' </summary>
    ''' <param name="source">[IN]変換元のCAbbr 型オブジェクト</param>
    ''' <returns>変換先のCAbbr 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DefDataObj.CAbbr) As DefDataObj60.CAbbr

        '-- 変換先を生成しておく。
        Dim dest As New DefDataObj60.CAbbr()
        ' SetDefault(True) runs before the transfer. Whatever the transfer writes overrides it,
        ' and members the transfer skips keep what SetDefault set.
        dest.SetDefault(True)

        ' The V612 entry is copied into dest by reflection. This path has none of ConvertItem's
        ' fixed reference-licence values or string-to-Boolean conversion of its own.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        ' Assigned after the transfer, so the converted edit flag replaces anything the transfer
        ' left in EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

End Class
End Namespace
