' Converts V31 abbreviation entries into V5211 ones, either by building a new list
' (CreateCollection) or by overwriting selected slots of an existing list (MoveCollection). Both
' paths filter every source entry through IsEnableSendMode and copy it through ConvertItem.
' ConvertItem carries over the name and search fields, the full send configuration (mail, FTP,
' SMB, box, fax, Ifax, network fax, IP fax, S/MIME) and the fax configuration. It ends by mapping
' the edit flag with Common.CCommon.GetEditFlag. Nothing is shared between calls; each method
' works only on the objects passed in.
Option Strict On
Option Explicit On


Imports System

Namespace V31tov5211.Address
    '-----------------------------------------------------------------------------
    ' 機能：略名一覧情報のオブジェクト(V31) をユニティ用に変換する。
    '-----------------------------------------------------------------------------
    Public Class CAbbr

        '---------------------------------------------------------------------------
        ' 機能：略名一覧情報の変換を行う
        '---------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV5211.Device.Address.CAbbrCollection

            Dim dest As v4.DataObjectV5211.Device.Address.CAbbrCollection
            Dim i As Integer

            ' A fresh collection is always returned, so an empty sourceList yields an empty
            ' collection, not Nothing.
            dest = New v4.DataObjectV5211.Device.Address.CAbbrCollection()

            For i = 0 To sourceList.Count - 1
                ' 送信方式判定
                If IsEnableSendMode(sourceList(i)) = True Then
                    ' 送信方式が(ローカルプリントGW,ダイレクトFAX)(プロセスコントロールGW)の場合は一覧に登録しない。
                    Call dest.Add(ConvertItem(sourceList(i), Nothing))
                End If
            Next i

            CreateCollection = dest

        End Function


        '-----------------------------------------------------------------------
        ' 機能：略名一覧情報を移送する。
        '-----------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByRef destList As v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            Dim intMoveIndex As Integer

            ' The array starts as Nothing and grows by one slot per match, so its true length is
            ' tracked separately in intUpdateSourceIndexTable_Len rather than read from the array.
            Dim intUpdateSourceIndexTable() As Integer = Nothing
            Dim intUpdateSourceIndexTable_Len As Integer = 0

            intUpdateSourceIndexTable_Len = 0
            intMoveIndex = 0

            With destList
                ' Work happens only when intStartIndex is below .Count. Otherwise nothing is
                ' touched and 0 is returned.
                If intStartIndex < .Count Then
                    ' 更新対象項目の取得
                    For intIndex = intStartIndex To .Count - 1
                        ' Only destination slots flagged Modified or Registered (V5211 flags) are
                        ' reusable; any other flag leaves the slot untouched.
                        Select Case .Item(intIndex).EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve copies the existing indexes into an array one
                                ' element larger before the new index is stored.
                                ReDim Preserve intUpdateSourceIndexTable(intUpdateSourceIndexTable_Len)
                                intUpdateSourceIndexTable(intUpdateSourceIndexTable_Len) = intIndex
                                intUpdateSourceIndexTable_Len = intUpdateSourceIndexTable_Len + 1

                        End Select
                    Next intIndex

                    ' ソース内容を宛先に移送
                    If intUpdateSourceIndexTable_Len > 0 Then
                        ' The k-th qualifying source entry fills the k-th collected slot. Once the
                        ' slots run out, the remaining sources are not moved.
                        For Each recInfoTable As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                            ' Source entries qualify on V31 flags Registered, Appended or
                            ' Modified. Appended is accepted here, although it is not among the
                            ' destination flags checked above.
                            Select Case recInfoTable.EditFlag

                                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' 送信方式判定
                                    If IsEnableSendMode(recInfoTable) = True Then
                                        ' Checked before converting so intMoveIndex never indexes
                                        ' past the collected slots. Example: slots 2, 4 and 5
                                        ' collected and four qualifying sources: the first three
                                        ' fill 2, 4 and 5, and the fourth hits this exit. The
                                        ' method then returns 3.
                                        If intMoveIndex >= intUpdateSourceIndexTable_Len Then Exit For
                                        ' The slot already holds an object, so ConvertItem
                                        ' overwrites its fields in place. This includes EditFlag,
                                        ' which becomes the mapped source flag.
                                        Call ConvertItem(recInfoTable, _
                                                         destList(intUpdateSourceIndexTable(intMoveIndex)))

                                        intMoveIndex = intMoveIndex + 1

                                    End If

                            End Select
                        Next recInfoTable
                    End If
                End If

            End With

            ' Returns how many entries were actually moved. This is 0 when intStartIndex is at or
            ' beyond the count, when no slot qualifies, or when no source qualifies.
            Return intMoveIndex

        End Function

        '-----------------------------------------------------------------------
        ' 機能：送信方式の変換対象可能判定を行う。
        '-----------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV31.Device.Address.CAbbr) As Boolean

            ' The case list names NotRegistered three times, so False is returned for that mode
            ' alone and True for every other mode.
            Select Case source.WhatIsMySendMode()
                Case v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v3.DataObjectV31.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        '---------------------------------------------------------------------------
        ' 機能：略名情報を変換する。
        '---------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v4.DataObjectV5211.Device.Address.CAbbr) As v4.DataObjectV5211.Device.Address.CAbbr

            '8936 対応 BEGIN
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable receives this new object; an
                ' existing dest is reused and its fields are overwritten.
                dest = New v4.DataObjectV5211.Device.Address.CAbbr()
            End If

            ' Inside the nested With blocks a leading dot reads from the source side, while every
            ' write spells out the full dest path. The nested dest objects (SendConfiguration,
            ' FaxConfiguration and below) are written into, never created here. A dest whose
            ' sub-objects are Nothing would therefore raise NullReferenceException.
            With source
                ' 略名No
                dest.AbbrNo = .AbbrNo

                ' 略名
                dest.Name = .Name

                ' 検索キー
                dest.SearchKey = .SearchKey

                ' よく使う宛先フラグ
                dest.IsWellUse = .IsWellUse

                ' 送信方式設定設定(自動出力用)(plus)
                dest.EnableCommunicationSetting = .EnableCommunicationSetting

                ' 送信設定情報
                With .SendConfiguration

                    ' 送信グループ
                    dest.SendConfiguration.SendGroup = .SendGroup

                    ' 通知方法
                    With .NotificationMode

                        ' 通知有無
                        dest.SendConfiguration.NotificationMode.IsNotification = .IsNotification

                        ' The notification settings carry their own EmailMode, separate from the
                        ' one under AddressInfo below; both addresses are copied.
                        With .EmailMode

                            ' メールアドレス
                            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = .ToInfo

                        End With

                    End With

                    ' メール情報
                    With .EmailInfo
                        ' 件名No
                        dest.SendConfiguration.EmailInfo.SubjectNo = .SubjectNo
                        ' 本文No
                        dest.SendConfiguration.EmailInfo.ContentsNo = .ContentsNo
                    End With

                    ' モード
                    dest.SendConfiguration.TargetAddressType = .TargetAddressType

                    With .AddressInfo
                        ' 送信方式
                        dest.SendConfiguration.AddressInfo.SendMode = .SendMode

                        ' This is the destination address's mail recipient, independent of the
                        ' notification address copied earlier.
                        With .EmailMode

                            ' メールアドレス
                            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = .ToInfo

                        End With

                        ' FTPサーバー
                        With .FtpServerMode
                            ' ユーザー名
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = .User
                            ' パスワード
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = .Password
                            ' フォルダー名
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = .Folder
                            ' FTP サーバーアドレス
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = .Address
                            ' ポート番号
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = .PortNo
                            ' FTPサーバーマニュアルプロキシ
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = .IsProxy
                            ' Anonymous(匿名接続)
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = .IsAnonymous
                            ' Passive Mode(パッシブモード)
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = .IsPassive

                        End With

                        ' SMB
                        With .SmbMode
                            ' ホスト名
                            dest.SendConfiguration.AddressInfo.SmbMode.Host = .Host
                            ' ユーザー名
                            dest.SendConfiguration.AddressInfo.SmbMode.User = .User
                            ' パスワード
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = .Password
                            ' フォルダー名
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = .Folder
                        End With

                        ' The box name and ID are copied as a pair, so both sides refer to the
                        ' same cabinet.
                        With .BoxMode

                            ' BOXキャビネット名
                            dest.SendConfiguration.AddressInfo.BoxMode.Name = .Name

                            ' BOXキャビネットID
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = .BoxID

                        End With


                        ' FAX
                        With .FaxMode
                            ' FAX番号
                            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = .PhoneNumber
                        End With

                        ' Ifaxモード
                        With .IfaxMode
                            ' メールアドレス
                            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = .ToInfo
                        End With

                        ' network faxモード
                        With .SipFaxMode
                            ' network fax電話番号
                            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = .PhoneNumber
                        End With

                        ' IP-FAX番号
                        With .IPAddressFaxMode
                            ' IP-FAXホスト名
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = .Host
                            ' ポート番号
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = .PortNo
                        End With

                        ' 略名No
                        dest.SendConfiguration.AddressInfo.AbbrNo = .AbbrNo
                        ' 宛先番号
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = .GroupAbbrNo

                        ' S/MIME(暗号化/署名)
                        dest.SendConfiguration.AddressInfo.SmimeData = .SmimeData

                    End With

                End With
                ' FAX設定
                With .FaxConfiguration

                    ' ネットワークファックス機種名
                    dest.FaxConfiguration.NetworkFaxMode.Model = .NetworkFaxMode.Model

                    ' 共通
                    With .FaxCommonMode

                        ' ファクス機能指定
                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = .FaxCapability

                        ' Line selection and automatic registration-number insertion sit under
                        ' CommLine on both the source and destination sides.
                        With .CommLine

                            ' RX登録番号自動挿入
                            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = .IsAutoInfo

                            ' 回線指定
                            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = .Line
                        End With

                        ' 海外モード
                        dest.FaxConfiguration.FaxCommonMode.IsOverseas = .IsOverseas

                        ' ECM機能OFF
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = .IsEcmOFF

                        ' V.34モデムOFF
                        dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = .IsV34ModemOFF

                        ' The side used for counting and its enable switch are copied together
                        ' with the original count and check flag that follow.
                        With .InOutSide
                            ' Fax設定 有効/無効
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = .Enable

                            ' カウント対象設定表面/裏面
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = .Side
                        End With

                        ' カウント対象原稿枚数
                        dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = .NumberOfOriginal

                        ' カウント対象原稿チェック
                        dest.FaxConfiguration.FaxCommonMode.IsCheck = .IsCheck

                    End With

                    ' 送信モード
                    With .FaxSendMode
                        ' クイック送信
                        dest.FaxConfiguration.FaxSendMode.IsQuickSend = .IsQuickSend

                        ' パスワード送信
                        dest.FaxConfiguration.FaxSendMode.IsPasswordSend = .IsPasswordSend

                        ' ポーリング受信
                        dest.FaxConfiguration.FaxSendMode.IsPollingSend = .IsPollingSend

                        ' Fコード
                        dest.FaxConfiguration.FaxSendMode.IsFCode = .IsFCode

                        ' ID送信
                        dest.FaxConfiguration.FaxSendMode.IdSend = .IdSend

                        With .Timer
                            ' 夜間タイマー通信
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = .IsEnable

                            ' Hour and minute are copied separately, with no range check here.
                            With .TimeAccessValue
                                ' 通信時刻 時
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = .Hour
                                ' 通信時刻 分
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = .Minute
                            End With
                        End With

                        ' サブアドレス
                        dest.FaxConfiguration.FaxSendMode.TxSUB = .TxSUB

                        ' パスワード
                        dest.FaxConfiguration.FaxSendMode.TxPWD = .TxPWD

                    End With

                    ' Ifaxモード
                    With .IfaxMode

                        ' Only the capability and resolution values pass through
                        ' Common.CCommon.ChengeBoolean before landing in the Is-prefixed fields.
                        ' The paper-width and compression flags below are assigned directly.
                        With .Capability
                            ' Ifaxキャパビリティ
                            dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = Common.CCommon.ChengeBoolean(.IfaxCapability)

                            ' レゾルーションキャパビリティ
                            With .ResolutionCapability
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = Common.CCommon.ChengeBoolean(.Resol200_100)
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = Common.CCommon.ChengeBoolean(.Resol200_200)
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = Common.CCommon.ChengeBoolean(.Resol300_300)
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = Common.CCommon.ChengeBoolean(.Resol400_400)
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = Common.CCommon.ChengeBoolean(.Resol600_600)
                            End With

                            ' ペーパーキャパビリティ
                            With .PaperCapability
                                ' Each of the three original-width flags maps one-to-one to the
                                ' field of the same name.
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = .IsFaxOriginalWidth1
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = .IsFaxOriginalWidth2
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = .IsFaxOriginalWidth3

                            End With

                            ' 圧縮
                            With .Compression
                                ' MH, MR, MMR and JBIG compression flags are copied independently;
                                ' any combination is carried over.
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = .IsMh
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = .IsMr
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = .IsMmr
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = .IsJbig

                            End With
                        End With
                    End With
                End With

                ' 編集状況
                dest.EditFlag = Common.CCommon.GetEditFlag(.EditFlag)

            End With
            '8936 対応 END
            Return dest

        End Function

    End Class

End Namespace
