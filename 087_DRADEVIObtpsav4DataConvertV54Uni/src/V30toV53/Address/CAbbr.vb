' Converts address-book entries from the v3 (V30) data objects into v4 (V53) objects, either into
' a new list or by overwriting selected slots of an existing list. CreateCollection and
' MoveCollection both pass each source entry through IsEnableSendMode and hand the accepted ones
' to ConvertItem, which does the field-by-field copy. MoveCollection first records which
' destination positions may be overwritten, then fills them in order with qualifying source
' entries. ConvertItem either fills a destination object passed in or creates one, so the same
' routine serves both the build-new and overwrite-in-place paths.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V30toV53.Address

    Public Class CAbbr

#Region " Public Function "

        ''' <summary>
        ''' コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks>
        ''' お引越し元が未対応の機能のデータが存在する場合は破棄する。
        ''' </remarks>
        Public Shared Function CreateCollection _
                    (ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) _
                    As v4.DataObjectV53.Device.Address.CAbbrCollection
            ' Builds a fresh list from scratch: each source entry whose send mode passes
            ' IsEnableSendMode becomes a new destination object, and the rest are dropped, so the
            ' result can be shorter than sourceList and positions need not line up with the
            ' source.
            Dim destList As New v4.DataObjectV53.Device.Address.CAbbrCollection
            For Each sourceData As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                ' お引越し元で使用できる機能の場合
                If IsEnableSendMode(sourceData) Then
                    ' Passing Nothing makes ConvertItem allocate a new destination object, which
                    ' it returns for Add.
                    destList.Add(ConvertItem(sourceData, Nothing))
                End If
            Next
            Return destList
        End Function ' CreateCollection

        ''' <summary>
        ''' Collectionの複写(上書き)
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト（予め初期化されていること）</param>
        ''' <param name="intStartIndex">開始位置 sourceList,destListは同一仕様。</param>
        ''' <remarks>
        ''' 編集中リストから、空リスト内の指定開始位置より上書きする方法
        ''' ・空データが存在する場合は、お引越し元が未対応の機能のデータについては上書きできないので無視する。
        ''' ・お引越し元対応機能での空データが存在しない場合は、お引越し元対応機能数分必ず上書きする。
        ''' </remarks>
        ''' <history>
        ''' 2007.09.10 DataConvertV32G600対応
        ''' </history>
        Public Shared Function MoveCollection _
                    (ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                     ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, _
                     ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim ii As Integer
            ' intEmptyPointerArr holds the destination indices that may be overwritten, in
            ' ascending order; intCount is its length, and intEditCount counts slots written so
            ' far and becomes the return value.
            Dim intEmptyPointerArr() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intEditCount As Integer = 0

            Dim sourceData As v3.DataObjectV30.Device.Address.CAbbr

            ' When intStartIndex is at or past the end of destList, the scan is skipped, nothing
            ' is written and 0 is returned.
            With destList

                ' 空データの場所を探す
                If intStartIndex < .Count Then

                    ' Only positions from intStartIndex to the end are considered, so entries
                    ' before the start index are never touched.
                    For i = intStartIndex To .Count - 1

                        ' A slot flagged Appended or Registered falls out of the Select and is
                        ' recorded; any other flag jumps to _CONT and is skipped. Example: with
                        ' intStartIndex 2, six slots, and only indices 2 and 4 flagged Appended or
                        ' Registered, the array becomes {2, 4}.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                GoTo _CONT
                        End Select

                        ' ReDim Preserve grows the array by one while keeping earlier entries. If
                        ' no slot qualifies, the array stays Nothing, which is why the overwrite
                        ' loop is guarded by intCount > 0.
                        ReDim Preserve intEmptyPointerArr(intCount)
                        intEmptyPointerArr(intCount) = i
                        intCount += 1

_CONT:
                    Next

                    ' 空データが存在しなかったら何もしない
                    If intCount > 0 Then

                        ' Source entries must be flagged Registered, Modified or Appended and also
                        ' pass the send-mode check; entries failing either test are skipped
                        ' without using up a destination slot.
                        For Each sourceData In sourceList

                            Select Case sourceData.EditFlag
                                ' オリジナル or 変更 → 置き換え
                                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' 変換対象

                                Case Else
                                    ' 何もしない
                                    Continue For
                            End Select

                            ' お引越し元で使用できる機能の場合
                            If IsEnableSendMode(sourceData) Then

                                ' お引越し先の空パラメータを再利用
                                If intEditCount >= intCount Then Exit For
                                ' Fills the existing object at the next recorded slot instead of
                                ' adding a new one, so the n-th qualifying source entry lands in
                                ' the n-th recorded slot. Once every slot is used, the Exit For
                                ' above drops the remaining source entries; with slots {2, 4} and
                                ' three qualifying entries, only two are written.
                                ConvertItem(sourceData, .Item(intEmptyPointerArr(intEditCount)))
                                intEditCount += 1
                            End If

                        Next

                    End If  ' intCount > 0

                End If

            End With

            ' Ranges from 0 up to the number of recorded slots.
            Return intEditCount

        End Function ' MoveCollection

        ''' <summary>
        ''' 送信形態が変換可能か判定する
        ''' </summary>
        ''' <param name="source">アドレス帳オブジェクト</param>
        ''' <returns>判定結果(True:変換可能, False:変換不可能)</returns>
        Private Shared Function IsEnableSendMode _
            (ByVal source As v3.DataObjectV30.Device.Address.CAbbr) As Boolean

            Dim retFlag As Boolean
            With source
                ' SipFax and NotRegistered send modes are rejected. Every other value counts as
                ' convertible, including any that are not listed here.
                Select Case .WhatIsMySendMode
                    Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.SipFax, _
                         v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                         v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered

                        ' 変換対象外の送信形態
                        retFlag = False

                    Case Else
                        retFlag = True

                End Select

            End With

            Return retFlag
        End Function ' IsEnableSendMode

        ''' <summary>
        ''' アドレス帳オブジェクトの変換処理
        ''' </summary>
        ''' <param name="source">変換元アドレス帳オブジェクト</param>
        ''' <param name="dest">変換先アドレス帳オブジェクト</param>
        Public Shared Function ConvertItem _
            (ByVal source As v3.DataObjectV30.Device.Address.CAbbr, _
             ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) _
             As v4.DataObjectV53.Device.Address.CAbbr

            ' When an existing object is passed, its fields are overwritten in place, and any
            ' field not assigned below keeps its earlier value. When Nothing is passed, a new
            ' object is created, and because dest is ByRef it is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object instead of being copied field by
                ' field: the use mode is fixed to "Level", the group number to "0", and only the
                ' permitted level comes from the source.
                .ReferLicence = New v4.DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 送信形態の変換
                With .SendConfiguration
                    ' The nested SendConfiguration and FaxConfiguration objects and their
                    ' sub-objects are used as they are on dest and are never created here, so they
                    ' must already exist on the destination object, including one made by New
                    ' above.
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With ' EmailMode
                    End With ' NotificationMode
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With ' EmailInfo
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With ' EmailMode
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With ' FtpServerMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With ' SmbMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With ' BoxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With ' FaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With ' IfaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With ' SipFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With ' IPAddressFaxMode
                        ' Besides the per-mode address details, the address info also carries the
                        ' abbreviated-number and group-number references copied here.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        With .WebDavMode
                        End With ' WebDavMode
                    End With ' AddressInfo
                End With ' SendConfiguration

                ' ＦＡＸ設定の変換
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With ' NetworkFaxMode

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With ' CommLine
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With ' InOutSide
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With ' FaxCommonMode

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
                            End With ' TimeAccessValue
                        End With ' Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With ' FaxSendMode

                    With .IfaxMode
                        With .Capability
                            ' The iFax capability and resolution flags go through
                            ' common.CCommon.ChengeBoolean, whereas the paper-width and
                            ' compression flags below are assigned directly.
                            .IsIfaxCapability = _
                                common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = _
                                    common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = _
                                    common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = _
                                    common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = _
                                    common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = _
                                    common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With ' ResolutionCapability

                            With .PaperCapability
                                .IsFaxOriginalWidth1 = _
                                    source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = _
                                    source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = _
                                    source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With ' PaperCapability

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With ' Compression
                        End With ' Capability

                    End With ' IfaxMode

                End With ' FaxConfiguration

                ' EditFlagの設定
                .EditFlag = common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object held in dest, so callers on the slot-overwrite path can
            ' ignore the return value.
            Return dest
        End Function ' ConvertItem

#End Region

    End Class
End Namespace
