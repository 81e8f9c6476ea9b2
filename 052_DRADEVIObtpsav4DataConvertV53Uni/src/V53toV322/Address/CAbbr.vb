' Converts abbreviated address entries from the V53 data objects into the V322 ones. There are two
' field mappings. ConvertItem copies each property by hand and applies fixed values and
' string-to-Boolean changes. The single-item Convert instead starts from defaults and copies
' matching members through CTransferByReflection. CreateCollection and MoveCollection both run
' ConvertItem after dropping entries that IsEnableSendMode rejects; CreateCollection builds a new
' list, while MoveCollection overwrites Appended slots of an existing V322 list. Every method is
' Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV322.Address
    ''' <summary>
    ''' The class holds no fields; CConvertDevice.DataDataToV322 reaches it through
    ''' CreateCollection.
    ''' </summary>
    Public Class CAbbr

        ''' ********************************************************************************
        ''' <summary>
        ''' Abbrからデータを作成
        ''' </summary>
        ''' <param name="sourceList">元のデータ情報</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            '変換後コレクション作成
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            ' Source order is kept: each accepted entry is appended in turn, so the result can be
            ' shorter than sourceList but is never reordered. A sourceList of Nothing makes For
            ' Each throw, which is why the device-level caller checks for Nothing first.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList

                'SendMode 確認
                If (IsEnableSendMode(source) = True) Then

                    'コピー処理
                    destList.Add(ConvertItem(source, Nothing))

                Else

                    '処理なし

                End If

            Next

            ' An empty or fully rejected source yields an empty collection, not Nothing.
            Return destList

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' Abbrデータ移行
        ''' </summary>
        ''' <param name="sourceList">元データリスト</param>
        ''' <param name="destList">変換後のデータリスト</param>
        ''' <param name="intStartIndex">データを移行する変換後データリスト開始インデックス</param>
        ''' <returns>データを移行した数</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection _
                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection _
                            , ByVal intStartIndex As Integer) As Integer

            '移行時に空きエリアの数が変換後データより小さくなる場合は、
            '変換後データの内容を一件ずつ修正する

            Dim voidIndex() As Integer = Nothing
            ' voidIndex lists the destination positions that may be overwritten, in ascending
            ' order. voidCount is its length; when no slot qualifies it stays 0 and voidIndex
            ' stays Nothing.
            Dim voidCount As Integer = 0

            ' moveCount is both the number of sources written so far and the index in voidIndex of
            ' the next free slot, so it never exceeds voidCount.
            Dim moveCount As Integer = 0

            '変換後の空きインデックスを求める
            If (intStartIndex < destList.Count) Then

                ' Only positions from intStartIndex to the end are scanned, and earlier entries
                ' are left alone. Example: five entries, intStartIndex 2, with entries 2 and 4
                ' flagged Appended, gives voidIndex {2, 4} and voidCount 2.
                For i As Integer = intStartIndex To destList.Count - 1

                    Select Case destList(i).EditFlag

                        ' A slot counts as free only when its V322 EditFlag is Appended; any other
                        ' flag leaves the entry untouched.
                        Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per hit, and Preserve keeps the
                            ' indexes already recorded.
                            ReDim Preserve voidIndex(voidCount)
                            voidIndex(voidCount) = i
                            voidCount += 1

                    End Select

                Next

                '空きあり
                If (voidCount > 0) Then
                    '変換元データを順次変換後データに置き換える
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList

                        ' Only sources flagged Registered or Modified are moved; a source with any
                        ' other edit flag is skipped without using a slot.
                        Select Case source.EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                                '取り込み不可のSendModeは取り込まない
                                If (IsEnableSendMode(source) = True) Then

                                    ' This writes into the object already in the slot, so any
                                    ' field ConvertItem does not set keeps the value that was
                                    ' there. Once every free slot is filled, the loop stops and
                                    ' the remaining eligible sources are not moved.
                                    If moveCount >= voidCount Then Exit For
                                    ' Slots fill in scan order. Continuing the example, the first
                                    ' eligible source goes to position 2 and the second to
                                    ' position 4. A third hits the Exit For, so the function
                                    ' returns 2. Because ConvertItem is given an existing object
                                    ' here, it creates none.
                                    ConvertItem(source, destList(voidIndex(moveCount)))

                                    moveCount += 1

                                End If

                        End Select

                    Next

                End If

            End If

            '移行件数を返す
            Return moveCount

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' SendModeの確認
        ''' </summary>
        ''' <param name="source">送信先アドレス</param>
        ''' <returns>True:有効なSendMode  False:無効なSendMode</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean

            ' Entries whose send mode is NotRegistered or None are rejected, and every other send
            ' mode value is accepted.
            Select Case source.WhatIsMySendMode

                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
                    Return False

            End Select

            Return True

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' Abbrアイテム変換
        ''' </summary>
        ''' <param name="source">変換元のデータ情報</param>
        ''' <param name="dest">変換後のデータ情報</param>
        ''' <returns>変換後のデータ情報</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
                                        , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable. CreateCollection uses the return value instead.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            End If

            ' Below the top level, the nested With blocks write into sub-objects that dest already
            ' holds, such as SendConfiguration, FaxConfiguration and their children. Only
            ' ReferLicence is replaced with a new instance.
            With dest

                ' Top-level identity and flag fields are copied as they are, with no check or
                ' conversion.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' Licence data is rebuilt rather than copied. The mode is fixed to "Level" and the
                ' group to "0", and only the permitted level comes from the source, so any earlier
                ' licence settings on dest are discarded.
                .ReferLicence = New CReferLicence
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

                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the top-level AbbrNo above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The four SmimeSetting members are copied into the SmimeSetting object
                        ' dest already has, whereas SmimeData is assigned as a whole value.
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

                            ' Line is copied first, so the V322 Line always matches the source.
                            ' The check below only sets an extra member and does not change Line.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' Line must not be Nothing, because Equals is called on it.
                            ' String.Equals is ordinal and case-sensitive, so "line3" does not
                            ' match.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True) _
                                OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True) Then

                                ' For "Line3" or "Line4", the CommLine member of this object is
                                ' set to "None" while Line keeps the copied value. For any other
                                ' line, that member keeps what dest already had.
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

                                ' V53 stores each resolution flag as a string, while V322 stores
                                ' it as a Boolean. ChengeBoolean turns "" into False and "True"
                                ' into True.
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

                '更新区分
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the one dest now refers to, whether it was passed in or
            ' created above.
            Return dest

        End Function

        ' 文字列 -> Boolean 変換
        ' 空白の場合は false, その他の場合は Boolean に変換
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB string comparison Nothing equals "", so a missing value also yields False and
            ' never reaches CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and also numeric strings,
                ' where any nonzero number is True. Other text throws InvalidCastException, which
                ' propagates out of ConvertItem.
                Return CBool(strParam)
            End If
        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' Abbrコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <returns>変換後のデータコレクション</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            '変換後コレクション作成
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode or edit-flag filter is applied here, so the
            ' result has one entry per source, in the same order.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList

                'コピー処理
                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' Abbr変換
        ''' </summary>
        ''' <param name="source">変換元のデータ情報</param>
        ''' <returns>変換後のデータ情報</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr

            ' ConvertItem is not used on this path. SetDefault(True) fills the members that
            ' Transfer does not set, and EditFlag is mapped last through CCommon.GetEditFlag, so
            ' the mapped value replaces anything Transfer copied.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr

            '全部デフォルト値でセット
            dest.SetDefault(True)

            '同一情報をコピー
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '更新区分
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
