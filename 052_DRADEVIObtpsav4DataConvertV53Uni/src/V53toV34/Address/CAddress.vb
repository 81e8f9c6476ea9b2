' Converts V53 address book entries, groups, program keys and IP filtering settings into V34
' objects. For individual entries there are three paths. CreateCollection keeps only entries with
' a usable send mode and converts them field by field through ConvertItem. MoveCollection writes
' such entries over free slots of an existing V34 list while keeping each slot's own number.
' Convert copies every entry by reflection onto defaulted objects. Groups and program keys are
' always converted in full, groups by explicit copies and keys by reflection. Each converted
' record gets its edit flag through Common.CCommon.GetEditFlag, and IP filtering copies its
' admission and rejection address ranges one by one.
Namespace V53toV34.Address

#Region "CAbbr"

    ''' --------------------------------------------------
    ''' <summary>
    '''     アドレス帳(個別項目)の変換処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------
    Public Class CAbbr

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="sourceList">V5.x用データオブジェクト(Mrrに格納されている送信モード全てが存在)</param>
        ''' <returns>V3.4用データオブジェクト(送信種別が一致するデータのみ)</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection
            '■新しいデータオブジェクトを生成する
            Dim destList As New DataObjectV34.Device.Address.CAbbrCollection()

            '■バージョン変換
            '送信種別不一致のデータは格納しない
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                '選択された送信種別と一致するデータのみ取得
                If IsEnableSendMode(source) = True Then
                    ' Entries whose send mode is None or NotRegistered are dropped, so the result
                    ' can be shorter than sourceList and positions need not match.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     すでに作成済の一覧にデータを上書き格納する
        ''' </summary>
        ''' <param name="sourceList">サーバより取得した情報</param>
        ''' <param name="destList">作成済のデータ格納インスタンス</param>
        ''' <param name="intStartIndex">データ設定開始位置</param>
        ''' <returns>更新件数</returns>
        ''' <remarks>不明・削除データの位置に、送信種別が一致する新規・変更・移動データを上書きする</remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim j As Integer
            ' Holds the indices of reusable slots. It grows by one element per match and stays
            ' Nothing while j is 0.
            Dim aryTempList() As Integer = Nothing
            j = 0

            '全件数チェック
            Dim intUpdateCount As Integer = 0

            ' Scanning runs only when intStartIndex is at most the last index. With Count 5, a
            ' start of 0 to 4 is scanned, while a start of 5 or more returns 0 without touching
            ' destList.
            If intStartIndex < destList.Count Then
                '一旦不要なデータの抽出
                For i = intStartIndex To destList.Count - 1
                    ' Reusable slots are entries flagged NotRegistered or Deleted in the V34 enum.
                    ' Every other entry in range keeps its data.
                    Select Case destList(i).EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve aryTempList(j)
                            aryTempList(j) = i
                            j += 1
                    End Select
                Next

                '不要データが存在する場合、データ更新
                If j > 0 Then
                    Dim source As DataObjectV53.Device.Address.CAbbr

                    '全件更新
                    For Each source In sourceList
                        '変更フラグの確認
                        Select Case source.EditFlag
                            ' Only Appended and Modified source entries qualify; Registered,
                            ' Deleted and any other flags are passed over. Within these, an entry
                            ' is used only if its send mode passes IsEnableSendMode.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                '送信種別が一致する場合のみ、上書きする
                                If IsEnableSendMode(source) = True Then
                                    ' Each accepted item takes the next free slot in ascending
                                    ' order, so the Nth matching New, Edit or Move item overwrites
                                    ' the Nth Unknown or Delete slot. The number of matching items
                                    ' fill at most j slots; once intUpdateCount reaches j, the
                                    ' loop stops.
                                    If intUpdateCount >= j Then Exit For
                                    ' ConvertItem writes source.AbbrNo into the slot, so the
                                    ' slot's own number is saved here and put back after the
                                    ' conversion. Example: a slot numbered '12' filled from a
                                    ' source numbered '40' ends with AbbrNo '12' and all other
                                    ' fields of entry 40.
                                    Dim strAbbrNo As String = destList(aryTempList(intUpdateCount)).AbbrNo
                                    ConvertItem(source, destList(aryTempList(intUpdateCount)))            '個別の情報を上書き
                                    destList(aryTempList(intUpdateCount)).AbbrNo = strAbbrNo

                                    intUpdateCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Lies between 0 and the number of reusable slots found. Entries before intStartIndex
            ' are never read or written.
            Return intUpdateCount
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     送信モードが一致するかどうかのチェック
        ''' </summary>
        ''' <param name="source">確認するデータオブジェクト</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' WhatIsMySendMode on the V53 entry classifies it. Only None and NotRegistered are
            ' rejected, and any other value counts as usable.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    '上記以外は全て適用
                    Return True
            End Select
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     １件のデータオブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換データオブジェクト</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV34.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr
            ' Fills dest in place, or a new V34 entry when dest is Nothing, and returns it.
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable. Groups under SendConfiguration and FaxConfiguration are written
            ' into the objects dest already holds and must exist there. ReferLicence is the only
            ' group replaced by a new instance.
            Dim destAbbr As DataObjectV34.Device.Address.CAbbr
            Dim destSendConfiguration As DataObjectV34.Device.Address.Parameter.CSendConfiguration
            Dim destNotificationMode As DataObjectV34.Device.Address.Parameter.CNotificationMode
            Dim destNotificationModeEmailMode As DataObjectV34.Device.Address.Parameter.CEmailMode
            Dim destEmailInfo As DataObjectV34.Device.Address.Parameter.CEmailInfo
            Dim destAddressInfo As DataObjectV34.Device.Address.Parameter.CAddressInfo
            Dim destEmailMode As DataObjectV34.Device.Address.Parameter.CEmailMode
            Dim destFtpServerMode As DataObjectV34.Device.Address.Parameter.CFtpServerMode
            Dim destSmbMode As DataObjectV34.Device.Address.Parameter.CSmbMode
            Dim destBoxMode As DataObjectV34.Device.Address.Parameter.CBoxMode
            Dim destFaxMode As DataObjectV34.Device.Address.Parameter.CFaxMode
            Dim destIfaxMode As DataObjectV34.Device.Address.Parameter.CIfaxMode
            Dim destSipFaxMode As DataObjectV34.Device.Address.Parameter.CSipFaxMode
            Dim destIPAddressFaxMode As DataObjectV34.Device.Address.Parameter.CIPAddressFaxMode
            Dim destWebDavMode As DataObjectV34.Device.Address.Parameter.CWebDavMode
            Dim destFaxConfiguration As DataObjectV34.Device.Address.Parameter.CFaxConfiguration
            Dim destFaxCommonMode As DataObjectV34.Device.Address.Parameter.CFaxCommonMode
            Dim destCommLine As DataObjectV34.Device.Address.Parameter.CCommLine
            Dim destInOutSide As DataObjectV34.Device.Address.Parameter.CInOutSide
            Dim destFaxSendMode As DataObjectV34.Device.Address.Parameter.CFaxSendMode
            Dim destTimer As DataObjectV34.Device.Address.Parameter.CTimer
            Dim destTimeAccessValue As DataObjectV34.Device.Address.Parameter.CTimeAccessValue
            Dim destIfaxCapability As DataObjectV34.Device.Address.Parameter.CIfaxCapability
            Dim destCapability As DataObjectV34.Device.Address.Parameter.CCapability
            Dim destResolutionCapability As DataObjectV34.Device.Address.Parameter.CResolutionCapability
            Dim destPaperCapability As DataObjectV34.Device.Address.Parameter.CPaperCapability
            Dim destCompression As DataObjectV34.Device.Address.Parameter.CCompression

            If dest Is Nothing Then dest = New DataObjectV34.Device.Address.CAbbr()

            '宛先側設定
            destAbbr = dest
            ' This entry number is what MoveCollection later overwrites with the slot's saved
            ' number.
            destAbbr.AbbrNo = source.AbbrNo                   '個別番号
            destAbbr.Name = source.Name
            destAbbr.SearchKey = source.SearchKey
            destAbbr.IsWellUse = source.IsWellUse

            destAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting

            ' The V34 refer licence is always level based with group '0'. Only the possible level
            ' comes from the source; the source's UseReferLicence and group number are not carried
            ' over.
            destAbbr.ReferLicence = New DataObjectV34.Device.Address.Parameter.CReferLicence()
            destAbbr.ReferLicence.UseReferLicence = "Level"
            destAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destAbbr.ReferLicence.ReferGroupNo = "0"

            destSendConfiguration = destAbbr.SendConfiguration
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup

            destNotificationMode = destSendConfiguration.NotificationMode
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

            destNotificationModeEmailMode = destNotificationMode.EmailMode
            destNotificationModeEmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            ' Setting a local alias to Nothing only drops the local reference. The values already
            ' written stay in dest.
            destNotificationModeEmailMode = Nothing

            destNotificationMode = Nothing

            destEmailInfo = destSendConfiguration.EmailInfo
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
            destEmailInfo = Nothing

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType

            destAddressInfo = destSendConfiguration.AddressInfo
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode                '送信モード

            destEmailMode = destAddressInfo.EmailMode
            destEmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            destEmailMode = Nothing

            destFtpServerMode = destAddressInfo.FtpServerMode
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
            destFtpServerMode = Nothing

            destSmbMode = destAddressInfo.SmbMode
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            destSmbMode = Nothing

            destBoxMode = destAddressInfo.BoxMode
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            destBoxMode = Nothing

            destFaxMode = destAddressInfo.FaxMode
            destFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            destFaxMode = Nothing

            destIfaxMode = destAddressInfo.IfaxMode
            destIfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            destIfaxMode = Nothing

            destSipFaxMode = destAddressInfo.SipFaxMode
            destSipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            destSipFaxMode = Nothing

            destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            destIPAddressFaxMode = Nothing

            destWebDavMode = destAddressInfo.WebDavMode
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User
            destWebDavMode = Nothing

            ' This is the AbbrNo inside AddressInfo. It stays as copied from the source even after
            ' MoveCollection restores the entry-level AbbrNo.
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

            destAddressInfo = Nothing
            destSendConfiguration = Nothing
            destFaxConfiguration = destAbbr.FaxConfiguration

            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

            destFaxCommonMode = destFaxConfiguration.FaxCommonMode
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            destCommLine = destFaxCommonMode.CommLine
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
            ' Line is copied as is. For 'Line3' or 'Line4' the separate CommLine field is set to
            ' 'None'; for any other line, CommLine keeps whatever dest already held. The source
            ' Line must not be Nothing, since Equals is called on it.
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
               source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True Then
                destCommLine.CommLine = "None"              '相当するものが無いことへの対策
            End If
            destCommLine = Nothing

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            destInOutSide = destFaxCommonMode.InOutSide
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            destInOutSide = Nothing

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
            destFaxCommonMode = Nothing

            destFaxSendMode = destFaxConfiguration.FaxSendMode
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            destTimer = destFaxSendMode.Timer
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

            destTimeAccessValue = destTimer.TimeAccessValue
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
            destTimeAccessValue = Nothing
            destTimer = Nothing

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
            destFaxSendMode = Nothing

            ' The V34 fax configuration exposes the ifax part as a CIfaxCapability. Its Capability
            ' branch receives the capability string, resolutions, paper widths and compression
            ' flags.
            destIfaxCapability = destFaxConfiguration.IfaxMode

            destCapability = destIfaxCapability.Capability
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

            destResolutionCapability = destCapability.ResolutionCapability
            ' Resolutions are strings in V53 and become booleans through ChengeBoolean, so an
            ' empty value reads as False.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
            destResolutionCapability = Nothing

            ' Paper width and compression flags are booleans on both sides and are copied
            ' directly, unlike the resolution strings above.
            destPaperCapability = destCapability.PaperCapability
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
            destPaperCapability = Nothing

            destCompression = destCapability.Compression
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
            destCompression = Nothing

            destCapability = Nothing
            destIfaxCapability = Nothing
            destFaxConfiguration = Nothing

            ' Replaces the slot's previous flag, which is NotRegistered or Deleted when called
            ' from MoveCollection, with the source flag mapped by Common.CCommon.GetEditFlag.
            destAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)                           ' 変更フラグ設定
            destAbbr = Nothing

            ' Returns the same object that dest now refers to, so callers may use either.
            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     文字列 -> Boolean 変換
        ''' </summary>
        ''' <param name="strParam">変換元の文字列</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch, because VB string comparison treats Nothing as an
            ' empty string.
            If strParam = "" Then
                Return False
            End If
            ' CType accepts 'True' or 'False' in any letter case, and numeric text where '0' gives
            ' False and any other number gives True. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="sourceList">V5.x用データオブジェクト(格納されているデータ全て変換対象)</param>
        ''' <returns>V3.4用データオブジェクト(格納されているデータ全て)</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, no send-mode filter applies, so the result has one entry
            ' per source entry, in the same order.
            Dim destList As New DataObjectV34.Device.Address.CAbbrCollection()

            '■バージョン変換
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Builds the entry by reflection instead of field by field. Defaults are set first, then
        ''' properties with matching names are copied, so any property the copy does not reach keeps
        ''' its default. The edit flag is assigned after the copy, so the mapped value is the one
        ''' that remains.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr
            Dim dest As DataObjectV34.Device.Address.CAbbr

            '新しいデータオブジェクトを生成する
            dest = New DataObjectV34.Device.Address.CAbbr()
            dest.SetDefault(True)

            '同一名プロパティ間ではプロパティコピー
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)

            '異なる名前のプロパティに関しては直接コピー
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)                     ' 変更フラグ設定

            Return dest

        End Function

    End Class
#End Region

#Region "CGroupAbbr"
    ''' --------------------------------------------------
    ''' <summary>
    '''     アドレス帳(グループ)の変換処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------
    Public Class CGroupAbbr

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="sourceList">V5.x用データオブジェクト</param>
        ''' <returns>V3.4用データオブジェクト</returns>
        ''' <remarks>この処理適用時は、送信種別のチェックを行わずすべて取得、返答とする</remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV34.Device.Address.CGroupAbbrCollection
            ' Every group is converted, in order, whatever its send mode.
            Dim destList As New DataObjectV34.Device.Address.CGroupAbbrCollection()

            '■バージョン変換
            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copies fields explicitly onto a defaulted group. Unlike CAbbr.ConvertItem, all three
        ''' refer licence fields come from the source. The member number list is a new list filled
        ''' string by string, so the V34 group does not share the V53 list object.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV34.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV34.Device.Address.CGroupAbbr()

            '■設定
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            '〓個別設定
            dest.AbbrNoList = New DataObjectV34.Device.Address.Parameter.CAbbrNoList()
            Dim str As String
            ' The source AbbrNoList must exist, even if empty, since it is enumerated without a
            ' check.
            For Each str In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' 変更フラグ設定
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
#End Region

#Region "CProgramKey"
    ''' --------------------------------------------------
    ''' <summary>
    '''     アドレス帳(キー)の変換処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------
    Public Class CProgramKey

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="sourceList">V5.x用データオブジェクト</param>
        ''' <returns>V3.4用データオブジェクト</returns>
        ''' <remarks>この処理適用時は、送信種別のチェックを行わずすべて取得、返答とする</remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV34.Device.Address.CProgramKeyCollection
            ' Produces one entry per source key, in order, with no filtering.
            Dim destList As New DataObjectV34.Device.Address.CProgramKeyCollection()

            '■バージョン変換
            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Sets defaults first, then copies same-named properties by reflection, then assigns the
        ''' mapped edit flag, so that flag is the last value written.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV34.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV34.Device.Address.CProgramKey()

            dest.SetDefault(True)
            ' 同一名プロパティ間ではプロパティコピー
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)                     ' 変更フラグ設定

            Return dest

        End Function
    End Class

#End Region

End Namespace

Namespace V53toV34.Admin
#Region "CIPFiltering"

    ''' --------------------------------------------------
    ''' <summary>
    '''     IPフィルタリングの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------
    Public Class CIPFiltering

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            ' Fills dest, or a new V34 filtering object when dest is Nothing. Address ranges are
            ' appended to the Admission and Rejection lists dest already holds, without clearing
            ' them, so converting twice into the same object doubles the entries. Each range is a
            ' new object built by ConvertList.
            Dim count As Integer = 0
            '<AdminSetting>
            If dest Is Nothing Then dest = New DataObjectV34.Device.AdminSetting.Network.CIPFiltering()

            With dest
                '<Admission>
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    '<AddressRangeList>
                    For count = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are added in source order, each as a separate copy.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(count)))
                    Next
                End With
                '</Admission>

                '<Rejection>
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    '<AddressRangeList>
                    For count = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(count)))
                    Next
                End With
                '</Rejection>
            End With
            '</AdminSetting>

            Return dest
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     V3.4用データオブジェクトに変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts a single address range. A new V34 range receives the index and the start
            ' and end addresses of the given V53 range, copied as they are.
            Dim destList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            destList = New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class

#End Region
End Namespace
