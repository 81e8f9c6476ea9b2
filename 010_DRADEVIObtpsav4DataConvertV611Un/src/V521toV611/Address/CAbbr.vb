' Converts address registration records from the V521 device data objects into their V611
' counterparts by two routes. CreateCollection and MoveCollection go through ConvertItem, which
' copies each field by hand and only takes records whose send mode is not NotRegistered.
' MoveCollection writes into entries already in a V611 collection instead of adding new ones.
' Convert instead starts from a V611 object set to defaults and hands the copying to
' CTransferByReflection, converting every record with no send-mode check. Both routes map the edit
' flag through GetEditFlag from the imported CCommon module after all other fields are set.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V521toV611.Common.CCommon
Imports Dev521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports Dev611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DevParam611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports com = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports com611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V521toV611.Address
    ''' <summary>
    ''' 宛先登録レイアウトデータ変換クラス。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 登録メンバを変換し、コレクションを作成して戻す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As Dev521.CAbbrCollection) As Dev611.CAbbrCollection
            ' Build a fresh collection; the source order is kept and no existing V611 data is
            ' reused.
            Dim retObj As New Dev611.CAbbrCollection
            For Each itemData As Dev521.CAbbr In sourceList
                ' Records whose send mode is NotRegistered are dropped here, so the result can be
                ' shorter than sourceList; e.g. five records with one NotRegistered give four
                ' entries.
                If IsEnableSendMode(itemData) Then
                    ' Passing Nothing makes ConvertItem create a new V611 object, which it returns
                    ' and which is then added.
                    retObj.Add(ConvertItem(itemData, Nothing))
                End If
            Next
            Return retObj
        End Function

        ''' <summary>
        ''' コレクションの中身に変更がある場合、所定の場所に移し変える
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <param name="destList">変換先オブジェクトのコレクション</param>
        ''' <param name="intStartIndex">対象レコードの開始位置</param>
        ''' <returns>次の開始位置</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Dev521.CAbbrCollection, _
                                              ByRef destList As Dev611.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Indexes of destList entries that may be overwritten; the array grows one slot per
            ' match and stays Nothing when no entry qualifies.
            Dim arrChangeTargetIndex() As Integer = Nothing
            Dim arrCount As Integer = 0
            ' Counts how many target slots have been filled; it is also the return value.
            Dim destIndex As Integer = 0

            With destList
                ' The scan runs only when intStartIndex is below Count. Otherwise nothing is
                ' moved and 0 is returned.
                If intStartIndex < .Count Then
                    ' Collect, in ascending order, the positions from intStartIndex onward whose
                    ' V611 edit flag is Modified or Appended; entries with any other flag are left
                    ' untouched.
                    For intIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case com611.CEnumDefine.EEditFlag.Modified, com611.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve keeps the indexes already stored while adding a
                                ' slot at position arrCount.
                                ReDim Preserve arrChangeTargetIndex(arrCount)
                                arrChangeTargetIndex(arrCount) = intIndex
                                arrCount += 1
                        End Select
                    Next

                    ' Without any target slot there is nothing to write into, so the source scan
                    ' is skipped and 0 is returned.
                    If arrCount > 0 Then
                        ' Source records are walked from the start of sourceList whatever
                        ' intStartIndex is, since intStartIndex only limits the destination scan.
                        For Each updateItem As Dev521.CAbbr In sourceList
                            ' Only source records flagged Registered, Appended or Deleted are
                            ' candidates, and they are matched to target slots strictly by order:
                            ' the first candidate to the first slot, and so on.
                            Select Case updateItem.EditFlag
                                Case com.CEnumDefine.EEditFlag.Registered, _
                                     com.CEnumDefine.EEditFlag.Appended, _
                                     com.CEnumDefine.EEditFlag.Deleted
                                    ' A candidate must also pass the send-mode check, and once all
                                    ' slots are used later candidates are ignored. Example: with
                                    ' slots {2, 4} and three qualifying records, dest(2) and
                                    ' dest(4) are filled from the first two and the third is left
                                    ' out.
                                    If IsEnableSendMode(updateItem) AndAlso destIndex < arrCount Then
                                        ' The existing entry is not Nothing, so ConvertItem
                                        ' overwrites its fields in place rather than making a new
                                        ' object; anything ConvertItem does not set keeps its old
                                        ' value.
                                        ConvertItem(updateItem, .Item(arrChangeTargetIndex(destIndex)))
                                        destIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of entries overwritten, not a position in destList; e.g. with
            ' slots {2, 4} both filled it returns 2.
            Return destIndex
        End Function

        ''' <summary>
        ''' 有効な送信モードか判断する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>True:有効な送信モード/False:無効な送信モード</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As Dev521.CAbbr) As Boolean
            ' Only the NotRegistered send mode rejects a record; every other value reported by
            ' WhatIsMySendMode counts as usable.
            Select Case source.WhatIsMySendMode()
                Case com.CEnumDefine.SendModeType.NotRegistered, _
                     com.CEnumDefine.SendModeType.NotRegistered, _
                     com.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 登録メンバを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' 編集フラグは変換するが、変換後オブジェクトの初期内容のクリアは行わない
        ''' プロパティにCollectionを持つ場合、そのコレクションの初期クリアも行わない
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As Dev521.CAbbr, ByRef dest As Dev611.CAbbr) As Dev611.CAbbr
            ' Callers may pass Nothing to get a new object, or an existing one to have its fields
            ' overwritten; either way that same reference is returned.
            If dest Is Nothing Then dest = New Dev611.CAbbr
            With dest
                ' Top-level values are copied straight across. Nested objects below are written
                ' into and not created, so dest must already hold SendConfiguration,
                ' FaxConfiguration and their child objects.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 使用権レベル（Integer）⇒ 使用権レベル（CReferLicenceオブジェクト）
                .ReferLicence = New DevParam611.CReferLicence()
                ' The V521 record supplies only a level, so the new licence is marked as level
                ' based, takes that level and gets the fixed group number "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' 送信設定情報エレメント
                With .SendConfiguration
                    ' Send settings are copied member by member in the same shape as the V521
                    ' structure with no translation, so every source sub-object read here must be
                    ' non-null or a NullReferenceException is thrown.
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' 通信状況通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    ' 件名登録内容を取得する
                    ' 本文登録内容を取得する
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' 宛先設定情報エレメント
                    With .AddressInfo
                        ' Every address kind below is copied whatever SendMode holds, so settings
                        ' for modes not in use are carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' Ｅメール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' ＦＴＰサーバ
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
                        ' SMBサーバ
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        ' BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' ＦＡＸ （※Ｖ515未対応だが、一応変換だけしておく）
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        ' i-Fax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        ' SIPファクス（※Ｖ510未対応だが、一応変換だけしておく）
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPアドレスファクス
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' WebDav
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' These numbers inside AddressInfo are copied separately from the record's
                        ' own AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' S/MIME values are assigned one at a time into dest's existing
                        ' SmimeSetting object, which is written into rather than replaced.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' ファクスパラメータ情報エレメント
                With .FaxConfiguration
                    ' 共通-FAX搭載モデル
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FAX送信時の共通設定-回線仕様
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' 回線仕様-回線選択
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' 内外線
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' 送信時オプション設定-送信設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' 時刻指定-時刻
                        With .Timer
                            ' The timer's enable flag, hour and minute are copied as they are; no
                            ' range check is made on them here.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' i-Faxデバイス能力、回線選択
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' V521 holds the resolution flags as strings while V611 holds
                                ' Booleans, so each one goes through ChengeBoolean.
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
                ' The edit flag is set last through GetEditFlag, so the V611 object carries the
                ' mapped flag rather than the V521 value.
                .EditFlag = GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string, or Nothing, which VB compares equal to "", gives False instead of
            ' the conversion error CBool would raise.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" and numeric text, e.g. "1" gives True and "0" gives
            ' False; any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' 登録メンバを変換し、コレクションを作成して戻す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As Dev521.CAbbrCollection) As Dev611.CAbbrCollection
            ' Unlike CreateCollection, every record is converted and added, including those whose
            ' send mode is NotRegistered.
            Dim retObj As New Dev611.CAbbrCollection
            For Each itemData As Dev521.CAbbr In sourceList
                retObj.Add(Convert(itemData))
            Next
            Return retObj
        End Function

        ''' <summary>
        ''' 登録メンバを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As Dev521.CAbbr) As Dev611.CAbbr
            ' Start from a new object set to its defaults, so any property the reflection transfer
            ' does not write keeps the value SetDefault gave it.
            Dim dest As New Dev611.CAbbr
            dest.SetDefault(True)
            ' Transfer receives the destination through an Object variable; dest is what gets
            ' returned, so only changes made to that same instance reach the caller.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' 編集フラグを旧バージョン変換用に設定する
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
