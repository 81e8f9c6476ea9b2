' Converts V42 abbreviated-registration entries into V54 entries, either as a new collection or by
' overwriting reusable slots in an existing V54 collection. CreateCollection and MoveCollection
' pass each source item through IsEnableSendMode and hand the items that pass to ConvertItem.
' ConvertItem copies the fields one by one and translates the edit flag. MoveCollection also puts
' back each slot's own AbbrNo. The two Convert overloads work differently: they convert every item
' without filtering, starting from SetDefault and copying by reflection. ChengeBoolean serves
' ConvertItem for the resolution flags that V42 holds as strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV4

Namespace V42toV54.Address
''' <summary>
''' 短縮登録情報への変換を行う処理群
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' 短縮登録情報をセットで変換します
    ''' </summary>
    ''' <param name="sourceList">変換元のセット情報</param>
    ''' <returns>変換済みのセット情報</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV42.Device.Address.CAbbrCollection) _
                    As v4.DataObjectV54.Device.Address.CAbbrCollection
        ' Items whose send mode is NotRegistered are dropped, so the result can be shorter than
        ' sourceList; an empty source gives an empty collection.
        Dim destList As New v4.DataObjectV54.Device.Address.CAbbrCollection

        For Each sourceItem As V4.DataObjectV42.Device.Address.CAbbr In sourceList

            '送信モードで変換対象かを判定
            If IsEnableSendMode(sourceItem) = True Then
                ' Passing Nothing as dest makes ConvertItem build a new V54 entry, so each added
                ' item is a separate object.
                destList.Add(ConvertItem(sourceItem, Nothing))
            End If
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 短縮登録情報をセットで変換して設定データ群に挿入します
    ''' </summary>
    ''' <param name="sourceList">変換元のセット情報</param>
    ''' <param name="destList">変換先のセット情報(存在しない場合はNothing)</param>
    ''' <param name="intStartIndex">挿入開始インデックス番号</param>
    ''' <returns>変換および挿入された数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV42.Device.Address.CAbbrCollection, _
                                          ByRef destList As v4.DataObjectV54.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim intSearchCnt As Integer
        Dim intArrayCnt As Integer = 0
        Dim intCnt As Integer = 0
        ' intReplaceId holds destList indexes of reusable slots in ascending order; it stays
        ' Nothing when no slot qualifies, which is why intArrayCnt rather than the array's length
        ' guards its later use.
        Dim intReplaceId() As Integer = Nothing

        ' Only destination entries from intStartIndex onward whose flag is Edit or Delete are
        ' reused as slots. Their indexes are collected in order. Nothing is converted when
        ' intStartIndex is past the last index of destList.
        If intStartIndex <= destList.Count - 1 Then
            ' For example, with five destination entries, intStartIndex 2, and flags Modified at
            ' 2, some other flag at 3 and Deleted at 4, the scan yields intReplaceId {2, 4} and
            ' intArrayCnt 2.
            For intSearchCnt = intStartIndex To destList.Count - 1
                Select Case destList(intSearchCnt).EditFlag
                    Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The array grows by one per hit with ReDim Preserve, so earlier indexes
                        ' are kept.
                        ReDim Preserve intReplaceId(intArrayCnt)
                        intReplaceId(intArrayCnt) = intSearchCnt
                        intArrayCnt += 1
                End Select
            Next

            If intArrayCnt > 0 Then
                ' Source items are matched to slots purely by order: the n-th eligible source item
                ' overwrites the n-th collected slot, and source items with any other edit flag
                ' are skipped without using up a slot.
                For Each sourceItem As v4.DataObjectV42.Device.Address.CAbbr In sourceList

                    Select Case sourceItem.EditFlag
                        Case v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                            '送信モードで変換対象かを判定
                            If IsEnableSendMode(sourceItem) = True Then
                                ' The capacity check sits after the eligibility tests, so the loop
                                ' stops only when an eligible item has no slot left; in the
                                ' example above, a third eligible item ends the loop and 2 is
                                ' returned.
                                If intCnt >= intArrayCnt Then Exit For
                                ' ConvertItem overwrites AbbrNo from the source, so the slot's own
                                ' number is saved here and put back after conversion; the nested
                                ' SendConfiguration.AddressInfo.AbbrNo is not restored and takes
                                ' the source value.
                                Dim strAbbrNo As String = destList(intReplaceId(intCnt)).AbbrNo
                                ' dest is not Nothing here, so ConvertItem writes into the
                                ' existing slot object, and fields it does not assign keep
                                ' whatever the slot held before.
                                ConvertItem(sourceItem, _
                                            destList(intReplaceId(intCnt)))
                                destList(intReplaceId(intCnt)).AbbrNo = strAbbrNo
                                intCnt += 1
                            End If
                    End Select
                Next
            End If
        End If

        ' The result counts overwritten slots only and lies between 0 and intArrayCnt; leftover
        ' slots are untouched, and source items beyond the last slot are not converted.
        Return intCnt
    End Function

    ''' <summary>
    ''' 送信モードで変換対象か判定する
    ''' </summary>
    ''' <param name="source">変換元の情報</param>
    ''' <returns>変換する場合、True</returns>
    Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV42.Device.Address.CAbbr) _
                        As Boolean
        ' Returns False only for SendModeType.NotRegistered; any other send mode counts as
        ' convertible.
        Select Case source.WhatIsMySendMode
            Case v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 v4.DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 短縮登録情報を変換します
    ''' </summary>
    ''' <param name="source">変換元の情報</param>
    ''' <param name="dest">変換先の情報(存在しない場合はNothing)</param>
    ''' <returns>変換済みの情報</returns>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV42.Device.Address.CAbbr, _
                                       ByRef dest As v4.DataObjectV54.Device.Address.CAbbr) _
                     As v4.DataObjectV54.Device.Address.CAbbr

        '変換後データの取得
        If (dest Is Nothing) Then
            ' Because dest is ByRef, a newly created object also reaches the caller through the
            ' argument, and the same object is returned.
            dest = New v4.DataObjectV54.Device.Address.CAbbr()
        End If

        ' Assignments go into the sub-objects dest already holds, such as SendConfiguration and
        ' FaxConfiguration, rather than replacing them, so only the listed fields change;
        ' ReferLicence is the one branch replaced whole.
        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is rebuilt with fixed values: UseReferLicence is always "Level" and
            ' ReferGroupNo always "0", and only ReferPossibleLevel comes from the source, so
            ' earlier licence settings on a reused slot are discarded.
            .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' The S/MIME fields are set one by one on the existing SmimeSetting object,
                    ' while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            'Fax転送設定
            With .FaxConfiguration

                'ネットワークFAXコントローラー搭載機種
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                '原稿種類
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    'A3/2枚原稿
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    'もっと文字を読む
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                'Fax送信モード
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    'タイマー送信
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

                'インターネットFax変換設定
                With .IfaxMode

                    'インターネットFax転送機能能力
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        '解像度能力
                        With .ResolutionCapability
                            ' Resolution flags are strings in V42 and Booleans in V54, hence
                            ' ChengeBoolean; an empty or missing value becomes False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        '用紙能力
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        '圧縮
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With

                End With

            End With

            ' The edit flag is translated through Common.CCommon.GetEditFlag rather than copied,
            ' because the V42 and V54 flags are separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        ' The returned reference is dest itself, so callers may use either the return value or the
        ' ByRef argument.
        Return dest

    End Function
    ''' <summary>
    ''' 文字列をブール型に変換します
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>変換されたブール値</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB string equality treats Nothing as equal to "", so both a missing and an empty value
        ' give False.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any letter case, and numeric strings where zero is
        ' False and other numbers are True; any other text throws InvalidCastException.
        Return CBool(strParam)

    End Function

    ''' <summary>
    ''' 短縮登録情報をセットで変換します。
    ''' </summary>
    ''' <param name="sourceList">変換元のセット情報</param>
    ''' <returns>変換後のセット情報</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV42.Device.Address.CAbbrCollection) _
                                    As v4.DataObjectV54.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this overload keeps every source item in order, including those
        ' whose send mode is NotRegistered, and converts each through the reflection-based
        ' single-item overload.
        Dim destList As New v4.DataObjectV54.Device.Address.CAbbrCollection

        For Each sourceItem As V4.DataObjectV42.Device.Address.CAbbr In sourceList
            destList.Add(Convert(sourceItem))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 短縮登録情報を変換します。
    ''' </summary>
    ''' <param name="source">変換元の情報</param>
    ''' <returns>変換後の情報</returns>
    Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV42.Device.Address.CAbbr) _
                                    As v4.DataObjectV54.Device.Address.CAbbr
        Dim destination As New v4.DataObjectV54.Device.Address.CAbbr()

        ' SetDefault(True) runs before the reflection transfer, so values taken from the source
        ' take precedence over the defaults.
        destination.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(destination))
        ' EditFlag is set after the transfer, so the translated V54 flag replaces whatever the
        ' transfer left there.
        destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return destination
    End Function

End Class
End Namespace
