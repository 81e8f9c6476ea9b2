' Converts V50 CAbbr entries and their collections into the V322 object model by two routes.
' CreateCollection and MoveCollection pass each item through ConvertItem, which copies a fixed set
' of properties field by field, pins the ReferLicence values and maps the edit flag. Both of these
' skip any item whose send mode IsEnableSendMode rejects. MoveCollection does not append: it
' overwrites destination items already flagged Appended or Modified, pairing them with eligible
' source items by order. Convert converts every item with no send-mode filter, defaulting the
' target and copying matching properties by reflection before it maps the edit flag.
Namespace V50toV322.Address
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls share no state and can be made in any
    ''' order.
    ''' </summary>
    Public Class CAbbr
        '------------------------------------------------------------------------------------------
        ''' <summary>
        ''' CAbbrコレクションオブジェクトのコレクション内容を設定されたパラメータの値から作成します。
        ''' </summary>
        ''' <param name="sourceList">[in]各パラメータの詳細は、CAbbrPKBaseを参照してください。</param>
        ''' <returns>[ReturnValue]変換後のCAbbrコレクション。エラーは例外として処理されます</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            ' Builds a new V322 collection in source order, so the caller's lists are never
            ' changed; skipped items make the result shorter than sourceList rather than leaving
            ' gaps.
            Dim destList As DataObjectV322.Device.Address.CAbbrCollection
            destList = New DataObjectV322.Device.Address.CAbbrCollection()
            ' Passing Nothing as dest makes ConvertItem allocate a fresh V322 CAbbr for each kept
            ' item, and the returned object is what gets added.
            For Each SourceAbbr As DataObjectV50.Device.Address.CAbbr In sourceList
                'IFAXの着信機能は対象外
                If IsEnableSendMode(SourceAbbr) Then
                    'V50→V322
                    destList.Add(ConvertItem(SourceAbbr, Nothing))
                End If
            Next
            ' An empty sourceList, or one where every item is filtered out, yields an empty
            ' collection rather than Nothing.
            CreateCollection = destList
        End Function
        ''' <summary>
        ''' DataObjectV50のCAbbrCollectionからDataObjectV322のCAbbrCollectionに変換します。
        ''' </summary>
        ''' <param name="sourceList">[in]sourceオブジェクト</param>
        ''' <param name="destList">[out]destオブジェクト</param>
        ''' <returns>Integer型。変換を行った数を返します</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.08.01</para>
        ''' <para>EditFlagのCreateを追加</para>
        ''' <para>2008.09.03</para>
        ''' <para>一部プロパティが不足していたため、型合わせを実施。</para>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            '-----------------------------------------------------------------------
            'variable declaration
            '-----------------------------------------------------------------------
            Dim intCount As Integer
            ' Grows by one slot per recorded destination item, so it stays Nothing when no
            ' destination item qualifies; it is read only after intSetCount is checked to be above
            ' zero.
            Dim intIndexArray() As Integer = Nothing    ' 差分のあるCAbbrCollectionのインデックス
            ' Number of destination slots available to receive converted data, and the upper limit
            ' on intTransferCount.
            Dim intSetCount As Integer = 0              ' 差分のある数
            ' Counts source items actually written and also serves as the next position to read in
            ' intIndexArray.
            Dim intTransferCount As Integer = 0         ' 変換を行った数
            '---------------------------------------------------------------------------
            'Collectionの差分を取る
            '---------------------------------------------------------------------------
            With destList
                ' The scan runs only when intStartIndex is below .Count. If the start index is
                ' past the end, nothing is converted and 0 is returned.
                If (intStartIndex < .Count) Then
                    ' Scans from intStartIndex to the end of destList, so earlier items are never
                    ' touched; for example, with a Count of 5 and intStartIndex 2, only items 2, 3
                    ' and 4 are examined.
                    For intCount = intStartIndex To .Count - 1
                        ' Appended has an empty branch, so control passes out of the Select just
                        ' as for Modified and the item is recorded; every other flag jumps
                        ' straight to the next index.
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended    ' 追加
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified ' 更新
                                ' 更新元は更新対象とする
                            Case Else
                                ' 追加・更新以外は変換を行わない
                                Continue For
                        End Select
                        ' 差分としてカウント
                        ReDim Preserve intIndexArray(intSetCount)
                        ' Indices are stored in ascending order, which fixes the order in which
                        ' destination slots are filled in the second pass.
                        intIndexArray(intSetCount) = intCount
                        intSetCount += 1
                    Next intCount
                    ' Collectionを変換する
                    If (intSetCount > 0) Then           ' 変換が行われる時
                        ' Pairs source and destination by position, not by any key: the first
                        ' eligible source item overwrites the first recorded slot, and so on. For
                        ' example, if items 2, 3 and 4 carry Appended, another flag and Modified,
                        ' intIndexArray is {2, 4}; given three eligible source items, the first
                        ' two fill slots 2 and 4, and the third is dropped.
                        For Each SourceAbbr As DataObjectV50.Device.Address.CAbbr In sourceList
                            Select Case SourceAbbr.EditFlag
                                ' Only source items flagged Registered, Modified or Deleted can
                                ' fill a slot; items with any other flag are passed over without
                                ' using up a slot.
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'IFAXの着信機能は対象外
                                    If IsEnableSendMode(SourceAbbr) AndAlso intTransferCount < intSetCount Then
                                        'V50→V322
                                        ConvertItem(SourceAbbr, .Item(intIndexArray(intTransferCount)))
                                        ' Increments only after a write, so the intTransferCount <
                                        ' intSetCount test stops writes past the last recorded
                                        ' slot even when more eligible source items remain.
                                        intTransferCount += 1
                                    End If

                                Case Else
                                    ' 上記以外の場合は無視する
                            End Select
                        Next SourceAbbr
                    End If
                End If
            End With
            ' Returns how many destination items were overwritten, which is at most the number of
            ' Appended or Modified slots found; it is 0 when intStartIndex is out of range or no
            ' slot qualified.
            Return intTransferCount
        End Function
        ''' <summary>
        ''' 使用できるSendMode区分を行うチェック
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <returns>True 有効 False 無効</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.09.19</para>
        ''' <para>[UN-V323][No.38]のバージョンアップ対応(Versionup No.225)</para>
        ''' </remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean
            ' Defaults to False so that the None branch, which sets nothing, reports the item as
            ' not usable.
            IsEnableSendMode = False
            ' Decides on the value of WhatIsMySendMode alone: None gives False and any other send
            ' mode gives True; no other property of the item is examined.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                Case Else
                    IsEnableSendMode = True
            End Select
        End Function
        ''' <summary>
        ''' CAbbrオブジェクトをDataObjectV50のオブジェクトからDataObjectV322のオブジェクトへ変換します。
        ''' </summary>
        ''' <param name="source">[in]sourceオブジェクト</param>
        ''' <param name="dest">[out]destオブジェクト</param>
        ''' <returns>CAbbrオブジェクト</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.08.01</para>
        ''' <para>新規、EditFlagのCreateを追加</para>
        ''' <para>2008.09.03</para>
        ''' <para>一部プロパティが不足していたため、型合わせを実施。</para>
        ''' <para>2008.09.18</para>
        ''' <para>一部プロパティの値取得元が異なっていたため、最新に対応する取得元にあわせるよう修正。</para>
        ''' <para>機種依存文字を「～」から「?」に、単純変換を「0」から「"0"」に修正</para>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            ' When called with Nothing, a new V322 object is created and also handed back through
            ' the ByRef parameter; otherwise the caller's object is filled in place, which is how
            ' MoveCollection updates its existing destination items.
            If dest Is Nothing Then dest = New DataObjectV322.Device.Address.CAbbr()
            With dest
                ' These top-level values are copied unchanged; nothing here validates or reformats
                ' them.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '-----------------------------------------------------------------------------------------------
                ' ReferLicence
                .ReferLicence = New DataObjectV322.Device.Address.Parameter.CReferLicence
                ' ReferLicence is the only sub-object replaced outright, and only
                ' ReferPossibleLevel comes from the source; UseReferLicence is always set to
                ' "Level" and ReferGroupNo to "0", whatever the V50 entry held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '-----------------------------------------------------------------------------------------------
                'sendConfguration
                With .SendConfiguration
                    ' From here on the nested With blocks write into sub-objects that dest already
                    ' holds instead of creating new ones, so those sub-objects must already exist
                    ' on dest, including on a freshly created one.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '--------------------------------------------------------------------------------------
                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '----------------------------------------------------------------------------------
                        'EmailMode 
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        '----MailMode----
                    End With

                    '--------------------------------------------------------------------------------------
                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '--EmailInfo
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '--------------------------------------------------------------------------------------
                    'AddressInfo
                    With .AddressInfo
                        ' SendMode is copied as is; the per-mode blocks that follow copy every
                        ' mode's settings whatever SendMode says, so inactive modes keep their V50
                        ' values too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        '----------------------------------------------------------------------------------
                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '--EmailInfo

                        '----------------------------------------------------------------------------------
                        'FtpServerMode 
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' Credentials are copied unchanged, with no encoding or transformation
                            ' applied.
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        '--FtpServerMode

                        '----------------------------------------------------------------------------------
                        'SmbMode 
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '--SmbMode

                        '----------------------------------------------------------------------------------
                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '--BoxMode

                        'TSI/FaxMode
                        '----------------------------------------------------------------------------------
                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '--------------------------------------------------------------------------------------
                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '--IfaxMode

                        '--------------------------------------------------------------------------------------
                        'SIP FaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '--Sip faxMode

                        '--------------------------------------------------------------------------------------
                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '--IPAddress/FaxMode

                        '--------------------------------------------------------------------------------------
                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '--WebDavMode

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' AbbrNo and GroupAbbrNo are copied into AddressInfo separately from the
                        ' top-level AbbrNo, so the two are not linked after conversion.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' 20080603 [No.38] s ---------
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME certificate fields are copied member by member, with CertSize
                        ' taken from the source rather than derived from CertData.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' 20080603 [No.38] e ---------

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                    '--AddressInfo
                End With
                '-----------------------------------------------------------------------------------------------
                'FaxConfiguration
                ' 20080603 [No.38] s ---------
                'スケルトンマージのため、プロパティが足りない場合は取得元を変更
                With .FaxConfiguration

                    ' FaxConfiguration draws on the same source properties as the destination it
                    ' fills, again writing into sub-objects dest already holds.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode

                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine

                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        End With
                        '--CommLine

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '--InOutSide

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With
                    '-- FaxCommonMode

                    '-- FaxSendMode
                    With .FaxSendMode

                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        ' The transmission identifier settings are copied here alongside the send
                        ' options; the timer hour and minute follow unchanged.
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        '--Timer

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    '-- IFaxMode 
                    With .IfaxMode

                        ' Capability
                        With .Capability
                            ' IfaxCapability is copied directly, while the resolution flags below
                            ' need a string-to-Boolean step.
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' 20070630 for #0033424
                            With .ResolutionCapability
                                ' The V50 resolution values are strings, so each one goes through
                                ' ChengeBoolean; an empty string becomes False instead of raising
                                ' an error in CBool.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' ChengeBoolean()にてコンバート
                            ' end 20070630 for #0033424

                            With .PaperCapability
                                ' Paper-width flags and compression flags are already Boolean on
                                ' both sides and are copied directly.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '--PaperCapability

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                            '--Compression

                        End With
                        '--Capability
                    End With
                    '--IfaxMode
                End With
                ' 20080603 [No.38] e ---------
                '-----------------------------------------------------------------------------------------------
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV322.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object held by dest, so callers can use either the return value or
            ' the ByRef argument.
            ConvertItem = dest
        End Function
        ''' <summary>
        '''    文字列”False”を””falseに変換
        ''' </summary>
        ''' <param name="strParam">[in]変換元の文字列</param>
        ''' <returns></returns>
        ''' <remarks>[UniFLOWV323][0033424]0033367修正で手を抜いて動かしていなかったので追加</remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' The check is also True when strParam is Nothing, because Visual Basic string
            ' comparison treats Nothing as an empty string, so both return False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where zero
                ' gives False and any other number gives True; any other text throws an
                ' InvalidCastException that passes to the caller.
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' CAbbrコレクションオブジェクトの全てのパラメータの値を変換します。
        ''' </summary>
        ''' <param name="sourceList">[in]各パラメータの変換元詳細は、DataObjectV50.CAbbrを参照してください。</param>
        ''' <returns>[ReturnValue]変換後のCAbbrコレクション。エラーは例外として処理されます</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.09.18</para>
        ''' <para>新規作成</para>
        ''' <para>[UN-V323][No.29]</para>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source item without the send-mode
            ' check, so the result always has the same count and order as sourceList.
            Dim destList As DataObjectV322.Device.Address.CAbbrCollection = New DataObjectV322.Device.Address.CAbbrCollection()

            ' Calls the single-item Convert overload, not ConvertItem, so each entry gets
            ' reflection-based copying instead of the field-by-field mapping.
            For Each SourceAbbr As DataObjectV50.Device.Address.CAbbr In sourceList
                'V50→V322
                destList.Add(Convert(SourceAbbr))
            Next

            Convert = destList
        End Function

        ''' <summary>
        ''' CAbbrオブジェクトの全てのパラメータの値を変換します。
        ''' </summary>
        ''' <param name="source">[in]各パラメータの変換元詳細は、DataObjectV50.CAbbrを参照してください。</param>
        ''' <returns>[ReturnValue]変換後のCAbbrオブジェクト。エラーは例外として処理されます</returns>
        ''' <remarks>
        ''' <para>Updateの履歴</para>
        ''' <para>2008.09.18</para>
        ''' <para>新規作成</para>
        ''' <para>[UN-V323][No.29]</para>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            Dim dest As DataObjectV322.Device.Address.CAbbr = _
                New DataObjectV322.Device.Address.CAbbr()

            '直接対応
            dest.SetDefault(True)
            ' The new object is passed to Transfer through an Object variable; the result is read
            ' back from dest, so only changes Transfer makes to that same instance reach the
            ' caller.
            Dim objDest As Object = dest
            ' Runs after SetDefault(True), so properties that Transfer does not match keep their
            ' default values rather than being left unset.
            CTransferByReflection.Transfer(source, objDest)

            '変換処理
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV322.Common.CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag is set after the reflection copy, so the value mapped by GetEditFlag
            ' replaces anything Transfer placed there.
            Convert = dest

        End Function

    End Class

End Namespace
