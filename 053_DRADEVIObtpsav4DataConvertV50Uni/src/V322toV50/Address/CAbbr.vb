' Converts abbreviated address entries from the V322 data model into the V50 model.
' CreateCollection builds a new V50 collection from every V322 entry whose send mode passes
' IsEnableSendMode. MoveCollection instead writes qualifying V322 entries into existing V50
' entries from a start index onward, using only entries flagged Appended or Deleted, and keeps
' each target's own AbbrNo. Both routes pass each item through ConvertItem. ConvertItem fills a
' given V50 object, or creates one, copying the fields section by section, and maps the edit flag
' through CCommon.GetEditFlag.
Option Explicit On 
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.Common

Namespace V322toV50.Address

    ''' <summary>
    ''' 短縮宛先データ変換クラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮宛先コレクション間の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        Public Shared Function CreateCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) _
                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection

            ' The result is always a new collection with entries in source order. An empty source
            ' gives an empty collection.
            Dim w_retList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            Dim w_source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            ' sourceList must not be Nothing, because For Each on Nothing throws before any entry
            ' is converted.
            For Each w_source In sourceList
                '送信方式が選択不可のものをインストール対象外とする（テキスト出力許可、ASF専用許可の場合のみ対象外なりうる）
                If IsEnableSendMode(w_source) Then
                    ' Passing Nothing makes ConvertItem create a new V50 object for each entry, so
                    ' no two collection items share an instance.
                    w_retList.Add(CAbbr.ConvertItem(w_source, Nothing))
                End If
            Next
            Return w_retList

        End Function

        ''' <summary>
        ''' 短縮宛先コレクション間の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換後</param>
        ''' <returns>変換した数</returns>
        Public Shared Function MoveCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer
            ' w_cnt counts the writable destination slots found. It is also the next free position
            ' in changeIndex, and it caps how many source entries can be moved.
            Dim w_cnt As Integer = 0
            ' changeIndex holds destList positions in ascending order. For example, with Count 5,
            ' intStartIndex 2 and flags Appended, Registered, Deleted at positions 2 to 4, it ends
            ' as {2, 4} and w_cnt is 2.
            Dim changeIndex() As Integer = Nothing
            Dim w_retcnt As Integer = 0

            ' Nothing is converted unless intStartIndex is at most Count - 1. An empty destList, or
            ' a start index of Count or more, returns 0.
            If intStartIndex <= destList.Count - 1 Then
                'データ追加部分に対応するソースデータがあるかチェックする（編集状態で判断）
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only Appended or Deleted slots may be overwritten. Slots with any other edit
                    ' flag are left untouched and keep their data.
                    Select Case destList(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve with w_cnt as the upper bound grows the array by one
                            ' element and keeps the positions already recorded.
                            ReDim Preserve changeIndex(w_cnt)
                            changeIndex(w_cnt) = i
                            w_cnt = w_cnt + 1
                        Case Else

                    End Select
                Next

                ' With no writable slot, sourceList is never read and the function returns 0.
                If w_cnt > 0 Then
                    Dim w_source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
                    For Each w_source In sourceList
                        ' Only Registered or Modified source entries are candidates. Other source
                        ' entries are skipped without using up a slot.
                        Select Case w_source.EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

                                '送信方式が選択不可のものをインストール対象外とする（テキスト出力許可、ASF専用許可の場合のみ対象外なりうる）
                                If IsEnableSendMode(w_source) AndAlso w_retcnt < w_cnt Then
                                    'データ追加対象の変換
                                    Dim strAbbrNo As String = destList(changeIndex(w_retcnt)).AbbrNo
                                    ' The slot object is not Nothing, so ConvertItem fills it in
                                    ' place. ConvertItem also overwrites AbbrNo with the source's
                                    ' number, which is why the slot's own number was saved just
                                    ' before this call. ConvertItem replaces the slot's edit flag
                                    ' too, with the source flag mapped by GetEditFlag.
                                    DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.Address.CAbbr.ConvertItem(w_source, destList(changeIndex(w_retcnt)))
                                    ' Restoring the saved number keeps each slot's AbbrNo bound to
                                    ' its position, while every other converted field comes from
                                    ' the source.
                                    destList(changeIndex(w_retcnt)).AbbrNo = strAbbrNo
                                    ' w_retcnt is both the returned count and the position in
                                    ' changeIndex. Once its w_cnt slots are filled, further
                                    ' qualifying source entries are not moved.
                                    w_retcnt = w_retcnt + 1
                                End If
                            Case Else

                        End Select
                    Next
                End If
            End If
            ' The result is the number of slots overwritten, never more than w_cnt. For example,
            ' with 2 writable slots and 3 qualifying source entries it returns 2, and the third
            ' entry is not moved.
            Return w_retcnt
        End Function

        ''' <summary>
        ''' テキスト出力許可でなく、ASF専用機能の許可が出ていない場合のチェック
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports SendModeType.None. Any other send
            ' mode counts as selectable, so the entry is converted.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV322.Device.Common.CEnumDefine.SendModeType.None, _
                        DataObjectV322.Device.Common.CEnumDefine.SendModeType.None, _
                        DataObjectV322.Device.Common.CEnumDefine.SendModeType.None
                    '送信方式が選択不可
                    Return False
                Case Else
            End Select

            Return True
        End Function

        ''' <summary>
        ''' アイテム変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">スーパークラスの変換後戻り値</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, _
                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) _
                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

            ' dest is ByRef, so a V50 entry created here also reaches the caller's variable. The
            ' same object is returned as well.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            End If

            With dest
                ' These top-level values are copied unchanged. Any conversion rule for them lies
                ' in the V50 property setters, not here.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '版上げプロパティ
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence
                '参照権限の設定を「レベルで指定」にしておく（バージョンアップからインストールの場合の処理）
                .ReferLicence.UseReferLicence = "Level"
                ' ReferLicence was replaced by a new object just above, which discards anything
                ' dest held. So only the reference level comes from the source, and the group
                ' number is set to the fixed string "0".
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' SendConfiguration is not re-created. Its values are written into the sub-objects
                ' dest already holds, which must therefore exist. Any sub-property not assigned
                ' here keeps its previous value when dest was passed in.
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
                        ' The address data for every send mode (FTP, SMB, box, fax, IFAX, SIP fax,
                        ' IP address fax, WebDAV, S/MIME) is copied whatever SendMode is selected.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode

                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With
                        .FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        .SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        .BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        .WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' The fax settings follow the same pattern: nested objects already on dest are
                ' filled field by field.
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
                            ' The IFAX capability and resolution values go through
                            ' CCommon.ChengeBoolean to produce the V50 Is* flags. The paper-width
                            ' and compression flags below are assigned directly.
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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
                ' The edit flag is mapped from the V322 enum to the V50 enum by
                ' CCommon.GetEditFlag, not copied as is. In MoveCollection this replaces the
                ' slot's Appended or Deleted flag.
                .EditFlag = DataConvertV50.UnityToUnity.V322toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' The returned object is the same instance as dest after the call.
            Return dest
        End Function

    End Class

End Namespace
