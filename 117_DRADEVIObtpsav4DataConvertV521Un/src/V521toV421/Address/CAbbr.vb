' Converts single-destination address entries from the V521 data objects into V421 ones in two
' styles. CreateCollection and MoveCollection both go through ConvertItem, which copies field by
' field, turns the resolution strings into Booleans with ChengeBoolean, and relies on
' IsEnableSendMode to leave out entries with unwanted send modes. CreateCollection builds a fresh
' list, while MoveCollection overwrites chosen entries of an existing V421 list in place. The
' Convert overloads instead reset a new V421 object to defaults and copy matching members by
' reflection, with no send-mode filter. Every path ends by mapping the edit flag through
' CCommon.GetEditFlag, so that flag is always the last thing written.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV421.Common


Namespace V521toV421.Address
    Public Class CAbbr

#Region "DataCollection Convert Method"
        ''' <summary>
        ''' Builds a new V421 collection with one converted item for each source entry that passes
        ''' IsEnableSendMode, in source order. Passing Nothing as the destination makes ConvertItem
        ''' create each object. An empty source gives an empty collection, and a source of three
        ''' entries where one has the IPAddressFax send mode gives two.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            Dim coll As New DataObjectV421.Device.Address.CAbbrCollection
            For Each item As DataObjectV521.Device.Address.CAbbr In sourceList
                '対応していない送信モードのデータは移行対象外とする
                If IsEnableSendMode(item) Then
                    coll.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return coll
        End Function

        ''' <summary>
        ''' Overwrites existing V421 entries in place rather than adding new ones. First it records,
        ''' from intStartIndex onward, the indexes of destination entries flagged Appended or
        ''' Modified. Then it walks the source, and each entry flagged Registered, Appended or
        ''' Modified whose send mode is accepted is converted into the next recorded slot. The
        ''' result is the number of slots written, which is never more than the number recorded. For
        ''' example, with intStartIndex 2 and flags Modified, another flag, then Appended at indexes
        ''' 2 to 4, the slots are 2 and 4; three eligible source entries fill those two slots, the
        ''' loop stops, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, ByRef destList As DataObjectV421.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' indexList grows by one element for each recorded slot through ReDim Preserve, so
            ' listCount always equals its length and the j index below never goes past its end.
            Dim indexList As Integer() = Nothing
            Dim listCount As Integer = 0
            Dim i As Integer
            Dim j As Integer = 0
            Dim Abbrinfo As DataObjectV521.Device.Address.CAbbr
            With destList
                ' Exit Function here returns 0, the Integer default, whenever intStartIndex is
                ' beyond the last index of destList.
                If intStartIndex > (.Count - 1) Then
                    Exit Function
                End If
                For i = intStartIndex To .Count - 1
                    ' Appended and Modified both fall through to the recording steps after the
                    ' Select; an entry with any other flag is skipped and is never written.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve indexList(listCount)
                    indexList(listCount) = i
                    listCount = listCount + 1
                Next
            End With

            ' With no writable slot there is nothing to overwrite, so the function leaves with its
            ' default result of 0 and never reads sourceList.
            If listCount <= 0 Then
                Exit Function
            End If

            For Each Abbrinfo In sourceList
                Select Case Abbrinfo.EditFlag
                    Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        If IsEnableSendMode(Abbrinfo) Then
                            ' The limit is checked only for entries that would actually be
                            ' written, so an ineligible entry never ends the loop. Once every
                            ' recorded slot is used, the rest of the source is ignored.
                            If j >= listCount Then Exit For
                            ' The existing destination item is passed in, so ConvertItem fills
                            ' that object instead of creating a new one. Its EditFlag is also
                            ' replaced by the flag mapped from the source.
                            ConvertItem(Abbrinfo, destList.Item(indexList(j)))
                            j = j + 1
                        End If
                    Case Else
                        '処理なし
                End Select
            Next

            Return j
        End Function

        ''' <summary>
        ''' Returns False for the NotRegistered and IPAddressFax send modes and True for any other
        ''' value. CreateCollection and MoveCollection therefore carry no entry with those two modes
        ''' into the V421 data.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean
            '対応していない送信モードのデータは移行対象外とする
            Select Case source.WhatIsMySendMode
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.IPAddressFax, _
                     DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                    'データ仕様上存在しない送信モードなので除外
                Case Else
                    Return True
            End Select
        End Function
#End Region
        ''' --------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            ' The caller's object is reused when one is given, which is how MoveCollection
            ' overwrites entries in place. Because dest is ByRef, an object created here is handed
            ' back through the argument as well as returned.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo                                                      '単一宛先番号
                .Name = source.Name                                                          '単一宛先名
                .SearchKey = source.SearchKey                                                '検索キー
                .IsWellUse = source.IsWellUse                                                'よく使う宛先
                .EnableCommunicationSetting = source.EnableCommunicationSetting              '機械間共有機能設定
                ' ReferLicence is replaced by a fresh object rather than filled in, so only the
                ' possible level is taken from the source. The kind is always "Level" and the
                ' group always "0", whatever the source held.
                .ReferLicence = New DataObjectV421.Device.Address.Parameter.CReferLicence

                '仕様：26601 : ユーザー選択では作成されない方法
                '＜list上を作成権限を持つユーザーが自由に宛先を登録防止するため＞

                .ReferLicence.UseReferLicence = "Level"                                     '参照元区分
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel              '参照可能レベル
                .ReferLicence.ReferGroupNo = "0"                                            '参照可能グループ
                ' These nested With blocks write into sub-objects that dest already holds, so
                ' SendConfiguration and each part named below must already exist on dest, or the
                ' assignment fails with a null reference.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup                                              'グループ名称
                    With .NotificationMode                                                   '選択中の送信モードのデータ
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification               '送信完了通知メールの使用
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo                 '宛先
                        End With
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo                                '件名短文番号
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo                               '本文短文番号
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType                  '送信先タイプ
                    With .AddressInfo
                        ' The send mode and the settings of every mode are all copied, not only
                        ' those of the selected mode, so a V421 entry keeps the FTP, SMB, BOX,
                        ' fax, WebDAV and other values even when they are unused.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode                       '送信モード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo                  '宛先
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User                       '登録ユーザー
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password                   'パスワード
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder                       'フォルダパス
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address                      'ホストアドレス
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo                       'ポート番号
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy                      'プロキシ使用
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous                 '匿名接続
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive                  'モード選択
                        End With
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host                           'ホスト名
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User                           '登録ユーザー
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password                       'パスワード
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder                           'フォルダパス

                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name                           'BOX名
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID                          ' BOX ID (4174)
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber                  '電話番号
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo                     '宛先
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber                    '電話番号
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo                                '単一宛先番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo                            'グループ宛先番号
                        ' The S/MIME settings are copied member by member into the SmimeSetting
                        ' object that dest already has, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' Fax settings are copied member by member in the same way; the only value changed
                ' on the way is CommLine, which depends on the source line below.
                With .FaxConfiguration
                    '*************************************************************************************
                    '************************************* NetworkFaxMode ********************************
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '*************************************************************************************
                    '************************************* FaxCommonMode *********************************
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' When the source Line is "Line3" or "Line4", the
                            ' destination CommLine becomes "None", while Line is still copied
                            ' unchanged above. The source Line must be non-null because Equals
                            ' is called on it.
                            If ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) _
                                OrElse (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))) Then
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
                    '*************************************************************************************
                    '************************************* FaxSendMode ***********************************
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
                    '*************************************************************************************
                    '************************************* IfaxMode **************************************
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V521 resolution flags are strings while the V421 ones are
                                ' Boolean. ChengeBoolean maps them, so "True" gives True and a
                                ' blank value gives False.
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
                    '*************************************************************************************
                End With

                ' This is set after every other field, so the mapped flag is what the caller sees.
                ' In MoveCollection it replaces the Appended or Modified flag by which the slot
                ' was chosen.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)     '差分フラグ
            End With

            Return dest
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 機能追加
        ''' </summary>
        ''' <param name="strParam">設定値</param>
        ''' -----------------------------------------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to "", so a missing value also returns
            ' False. Any other text goes through CType, which accepts "True" or "False" in any
            ' letter case and numeric text (any nonzero number gives True), and throws
            ' InvalidCastException for anything else.
            If strParam = "" Then       '設定値がブランク(V4.0.1以降)の場合、「False」をセット
                Return False
            End If
            Return CType(strParam, Boolean)

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            ' Converts every entry with the reflection-based overload below, giving one output per
            ' input in the same order. Unlike CreateCollection, no send mode is filtered out here.
            Dim Coll As New DataObjectV421.Device.Address.CAbbrCollection
            For Each item As DataObjectV521.Device.Address.CAbbr In sourceList
                Coll.Add(Convert(item))
            Next
            Return Coll
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            ' Defaults are set before the transfer, so any V421 member that Transfer does not
            ' write keeps its default value.
            Dim dest As New DataObjectV421.Device.Address.CAbbr

            '初期化
            dest.SetDefault(True)

            'リフレクションによる移送
            Dim obj As Object = dest
            CTransferByReflection.Transfer(source, obj)

            ' This runs after the transfer, so the flag mapped by GetEditFlag replaces any value
            ' Transfer copied into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)     '差分フラグ

            Return dest
        End Function

    End Class
End Namespace
