' Converts version 5.3 abbreviated-address entries into version 3.4 entries, either as a new
' collection or by writing into an existing destination list. CreateCollection and MoveCollection
' both drop entries whose send mode is Fax, Ifax or SipFax, as tested by IsEnableSendMode, and
' both fill each kept entry with ConvertItem's field-by-field copy. MoveCollection pairs source
' entries with destination slots by position rather than by any key, so the caller must supply
' both lists in matching order. Convert instead copies every entry through CTransferByReflection
' with no send-mode filter, and every path finishes by mapping EditFlag through
' CCommon.GetEditFlag.
Namespace V53toV34.Address
    ''' <summary>
    ''' DataConvertV55 ③統合⇔③統合用、Address.CAbbr.vb
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' ［3.4］Abbr へ変換
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            ' 3.4対応可否のicoの記述に従い処理を変える

            Dim dest As DataObjectV34.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            ' Source order is kept and filtered entries leave no gap, so the result can be shorter
            ' than sourceList, and an empty source yields an empty collection; unlike
            ' MoveCollection, EditFlag plays no part in the selection here.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                ' 3.4 変換
                If (IsEnableSendMode(source)) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh 3.4 entry, so no object
                    ' in the result is shared with any existing list.
                    dest.Add(ConvertItem(source, Nothing))
                End If
            Next

            ' Each call returns a new collection; sourceList is only read.
            Return dest
        End Function

        ''' <summary>
        ''' ［3.4］Abbr へ変換
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            '''''''''''''''''''変換''''''''''''''''''''

            ' 変換対象要素のインデックスのリスト
            Dim i_() As Integer = Nothing
            ' i_ holds the destination indexes that may be overwritten and count holds its length;
            ' i_ stays Nothing until the first match and grows by one slot per match through ReDim
            ' Preserve.
            Dim i As Integer = 0, count As Integer = 0
            ' 変換後要素数
            Dim j_ As Integer = 0

            ' Nothing is written and 0 is returned unless intStartIndex is at most the last index.
            ' For example, with 5 destination entries, a start index of 5 or more skips the
            ' conversion.
            If intStartIndex <= destList.Count - 1 Then
                ' 変換対象要素のインデックスのリストを作成
                For i = intStartIndex To destList.Count - 1
                    ' 編集フラグの確認
                    Select Case destList(i).EditFlag
                        ' 追加と編集があった場合のみ
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 変換対象要素のインデックスを追加
                            ReDim Preserve i_(count)
                            ' Example: with a start index of 2 and destination flags Appended,
                            ' some other flag, Modified and Appended at indexes 2 to 5, i_ becomes
                            ' {2, 4, 5} and count becomes 3.
                            i_(count) = i
                            ' カウンタのインクリメント
                            count += 1
                    End Select
                Next

                ' 追加があった時処理を行う
                If (count > 0) Then               ' 変換対象の追加件数分、繰り返し処理

                    ' 再度Source側のコレクションをループ
                    For Each newItem53 As DataObjectV53.Device.Address.CAbbr In sourceList
                        ' 編集というフラグでないものは除外する
                        Select Case newItem53.EditFlag
                            ' Registered source entries qualify here even though only Appended and
                            ' Modified destination slots were collected. Each source entry that
                            ' passes both checks takes the next free slot, so the nth accepted
                            ' entry lands at index i_(n-1). Continuing the example, source entries
                            ' A (Appended), B (Registered, Fax mode), C (Modified) and D
                            ' (Appended) fill indexes 2 and 4, skip B, and then fill 5, and the
                            ' method returns 3. Once j_ reaches count, later source entries are
                            ' ignored. The return value falls below count when the source runs out
                            ' first.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 3.4 に存在する送信方式の場合のみ行う
                                If (j_ < count AndAlso IsEnableSendMode(newItem53)) Then
                                    ' 変換前のパラメータと変換後の値を格納したパラメータを指定し変換する
                                    ConvertItem(newItem53, destList(i_(j_)))

                                    ' カウンタのインクリメント
                                    j_ += 1
                                End If

                                ' それ以外は除外する
                        End Select
                    Next
                End If
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''

            ' 変換後要素数
            Return j_
        End Function

        ''' <summary>
        ''' 送信方式が3.4で扱えるものかをチェックする
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' The decision rests only on the send mode; EditFlag is not consulted.
            Select Case source.WhatIsMySendMode()
                ' These three modes are the only ones rejected.
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.SipFax
                    ' 対象としない送信方式
                    Return False
                ' Any other value is accepted, including a mode this Select does not name.
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies one 5.3 entry into a 3.4 entry field by field and returns the filled entry. When
        ''' dest is Nothing, a new entry is created and also written back through the ByRef
        ''' argument. When dest already exists, its fields are overwritten in place and the same
        ''' object is returned. Fax, Ifax and SipFax fields are copied too, because the send-mode
        ''' filter is applied by the callers, not here.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信機能（グループ送信方式）、4. Serverへの反映」により決定する。
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CReferLicence
                ' UseReferLicence and ReferGroupNo are fixed strings whatever the source held;
                ' only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Apart from ReferLicence, no nested object is created here; assignments go into
                ' the instances dest already has, so a Nothing SendConfiguration or nested member
                ' on dest throws NullReferenceException at its first assignment.
                With .SendConfiguration
                    ' グループ送信方式
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' 通知モード
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 通知モード、4. Serverへの反映」により決定する。
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    ' EMail情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' アドレス詳細
                    With .AddressInfo
                        ' セットする送信方式
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                        .WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        ' AddressInfo has its own AbbrNo, copied from the source's AddressInfo
                        ' rather than from the top-level AbbrNo, so the two stay different if the
                        ' source's differ.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' FAX通信設定
                With .FaxConfiguration
                    ' ネットワークFAXモード
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FAX共通モード
                    With .FaxCommonMode
                        ' FAX能力
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' 回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo

                            ' Line is copied before the check below, so CommLine is overwritten
                            ' only when that condition holds. A Nothing Line throws
                            ' NullReferenceException on Equals.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' Ver.3.4の仕様上、暫定拡張定型表情報項目の「3. Device設定 送信方式、4. Serverへの反映」により決定する。
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then

                                .CommLine = "None"

                            End If
                        End With

                        ' 海外送信モード
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        ' ECM OFFモード
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        ' V34Modemオフモード
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' 原稿の片/両面設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' 原稿セット枚数
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '両面原稿の分割読み込み確認
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' FAX送信方法
                    With .FaxSendMode
                        ' 同報簡易送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        ' パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        ' ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        ' Ｆコード送信
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        ' ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' タイマー送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' Only Hour and Minute are set here; any other member of
                            ' TimeAccessValue keeps the value dest already held.
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        ' TxSUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        ' TxPWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' インターネットFAXモード
                    With .IfaxMode
                        ' インターネットFAXモード能力
                        With .Capability
                            ' モード使用
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            ' 解像度
                            With .ResolutionCapability
                                ' The 5.3 resolution flags are strings while the 3.4 ones are
                                ' Booleans, so each goes through ChengeBoolean: "" becomes False
                                ' and "True" or "1" becomes True, while text CBool cannot read
                                ' throws InvalidCastException and aborts the conversion of this
                                ' entry.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' 原稿用紙サイズ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' 3.4 のEditFlag 変換
                .EditFlag = DataConvertV55.UnityToUnity.V53toV34.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' EditFlag is set after every field copy, so the returned entry carries the 3.4 flag
            ' that CCommon.GetEditFlag derives from the source flag.
            Return dest
        End Function

        ''' <summary>
        ''' Turns a string flag into a Boolean and treats empty text as False; in Visual Basic a
        ''' Nothing string compares equal to "", so Nothing also yields False without reaching
        ''' CBool.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, where "0"
                ' gives False and any other number gives True; any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, nothing is filtered: every source entry, Fax, Ifax and
            ' SipFax included, yields one entry at the same position, so the result always has as
            ' many entries as sourceList.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                result.Add(Convert(source))
            Next

            ' An empty sourceList gives an empty result.
            Return result
        End Function

        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            ' Builds the 3.4 entry by reflection-based transfer instead of ConvertItem's explicit
            ' mapping, so ConvertItem's fixed ReferLicence values and its Line check are not
            ' applied by this method.
            Dim dest As DataObjectV34.Device.Address.CAbbr = New DataObjectV34.Device.Address.CAbbr
            ' Defaults are set before the transfer, so transferred values land on top of the
            ' defaults rather than the reverse.
            dest.SetDefault(True)

            ' プロパティ複写
            Dim destObject As Object = dest
            ' The transfer receives dest through an Object variable; the method still returns dest
            ' itself, the object created above.
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlag 複写
            dest.EditFlag = DataConvertV55.UnityToUnity.V53toV34.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
