' Converts address-book entries from the V62 data objects to the V611 ones, either by building a
' new collection or by overwriting entries already in a V611 list. CreateCollection and
' MoveCollection both filter entries through IsEnableSendMode. They then copy fields with
' ConvertItem, which writes every nested setting by hand, turns the iFax resolution strings into
' Booleans through ChengeBoolean and maps the edit state with GetEditFlag. The two Convert
' overloads take a separate path: they keep every entry, start each destination from
' SetDefault(True) and hand the field copy to CTransferByReflection.Transfer. No state is kept
' between calls; every member is Shared and works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V62toV611.Common.CCommon

Namespace V62toV611.Address

    ''' <summary>
    ''' Holds only Shared functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 送信モードが使用可能かを判定する
        ''' </summary>
        ''' <param name="source">判定対象オブジェクト</param>
        ''' <returns>True:有効、False:無効</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV62.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode yields NotRegistered; every other send
            ' mode, including values not named in this Select, falls through to the final Return
            ' True.
            Select Case (source.WhatIsMySendMode())

                Case DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False

            End Select

            Return True

        End Function


        ''' <summary>
        ''' データコレクションの中身をコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection


            'アドレス帳データ
            Dim destAbbr As New DataObjectV611.Device.Address.CAbbrCollection
            Dim sorceAbbr As DataObjectV62.Device.Address.CAbbr

            '旧データのインスタンスを取り出し
            For Each sorceAbbr In sourceList

                '取得したインスタンスのデータを新データを取り出し

                'メール宛先標準設定の場合はスルー
                If (IsEnableSendMode(sorceAbbr) = False) Then
                    ' Skipped entries are not added at all, so the result can hold fewer items
                    ' than sourceList and the kept entries close up in source order; an empty
                    ' sourceList yields an empty collection, not Nothing.
                    Continue For
                End If

                '新しい要素をコレクションに追加
                destAbbr.Add(ConvertItem(sorceAbbr, Nothing))


            Next

            Return destAbbr
        End Function

        ''' <summary>
        ''' 既存のコレクション:destListに内容をコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <returns>変換したコレクションの数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '一致するアドレスIDrsは無いのでコレクションの番号で回す

            Dim intIndex As Integer
            ' i counts the source entries already written into destList. It starts at 0 as a
            ' Visual Basic local, serves as the index into listMatch and is the value returned.
            Dim i As Integer
            ' listIndex ends up as the number of target slots found, which is also the number of
            ' filled elements of listMatch.
            Dim listIndex As Integer
            ' listMatch holds, in ascending order, the destList indices of the entries chosen as
            ' targets. It stays Nothing when none are found, which the listIndex check below
            ' guards against.
            Dim listMatch() As Integer = Nothing
            Dim lngRetStart As Integer = 0

            Dim preItem As DataObjectV62.Device.Address.CAbbr


            'まずListの一覧を変換し、レコードを合致させるリストを作る
            listIndex = 0

            '新しいリストの要素数をループカウンタにする
            With destList

                ' Nothing is done unless intStartIndex is within the list: with Count = 5, a start
                ' of 4 scans index 4, while a start of 5 returns 0.
                If (intStartIndex <= (.Count - 1)) Then

                    '指定行からリストの末尾に行くまでループ
                    For intIndex = intStartIndex To (.Count - 1)

                        ' Only destination entries whose V611 EditFlag is Registered or Modified
                        ' become targets; entries with other flags are neither counted nor
                        ' changed.
                        Select Case (.Item(intIndex).EditFlag)

                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified

                                '現在編集済みのレコードの中身とID（変換元リストと比較するインデックス番号）を取得
                                ReDim Preserve listMatch(listIndex)
                                ' The array grows by one per match and ReDim Preserve keeps the
                                ' earlier indices. For example, with Count 6, a start of 2 and
                                ' entries 2, 4 and 5 matching, listMatch ends as {2, 4, 5} and
                                ' listIndex as 3.
                                listMatch(listIndex) = intIndex

                                listIndex += 1
                        End Select

                    Next


                    ' With no target slots the source list is not read at all and the function
                    ' returns 0.
                    If (listIndex > 0) Then

                        'リスト内の要素数ループ
                        For Each preItem In sourceList

                            ' Pairing is by order, not by ID: the n-th usable source entry flagged
                            ' New, Update or NoSetting overwrites the destination entry at
                            ' listMatch(n). Such source entries beyond the slots are not moved.
                            Select Case (preItem.EditFlag)

                                ' Only V62 entries flagged Appended, Modified or Registered are
                                ' candidates; others are passed over without using a slot.
                                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                                    'メール宛先標準設定の場合はスルー
                                    If (IsEnableSendMode(preItem) = False) Then
                                        ' A disabled entry is skipped before the slot check, so it
                                        ' never uses up a destination slot.
                                        Continue For
                                    End If

                                    'かぶるIDであればデータを移行
                                    If (i >= listIndex) Then Exit For
                                    ' The exit check above runs before this line, so listMatch(i)
                                    ' is never read past its end; in the example, a fourth
                                    ' qualifying source entry meets i = 3 and ends the loop. The
                                    ' existing destination object is passed in, so ConvertItem
                                    ' overwrites its fields rather than creating a new one.
                                    ConvertItem(preItem, .Item(listMatch(i)))
                                    i += 1

                            End Select
                        Next

                    End If
                End If
            End With

            ' Returns how many destination entries were overwritten, at most the number of
            ' Registered or Modified entries found from intStartIndex onward. destList is changed
            ' only through its items and is never replaced.
            Return i

        End Function


        ''' <summary>
        ''' データコピー
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            ' Passing Nothing makes a new V611 object, which is also assigned back to the caller's
            ' ByRef variable; passing an existing object overwrites its fields in place.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.Address.CAbbr()
            End If
            ' Each assignment below overwrites one member of dest or of one of its existing
            ' sub-objects. V611 members not named here keep whatever dest already held, which for
            ' a new object is its constructor state; the nested objects are written into, not
            ' created, so they must already exist on dest.
            With dest
                'アドレス帳のアドレスNo.をセット
                .AbbrNo = source.AbbrNo
                'ファイル名を格納
                .Name = source.Name
                '検索キーを格納
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                '各種設定中の使用設定を格納
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is the one sub-object replaced outright. UseReferLicence is fixed
                ' to "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source, so any licence settings dest held before are discarded.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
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
                            'メールアドレス格納
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' The settings of every address kind are copied whatever SendMode is, so
                        ' the modes not in use carry over as well.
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

                        ' This AbbrNo belongs to AddressInfo and is separate from the entry's own
                        ' AbbrNo set at the top of the method.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME settings go field by field into dest's existing SmimeSetting
                        ' object, while SmimeData is assigned as one value.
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
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' Unlike the other flags, these resolution values are strings on
                                ' the V62 side and pass through ChengeBoolean. An empty string
                                ' therefore becomes False, and "True" becomes True.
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

                ' The edit state is mapped through GetEditFlag rather than assigned directly,
                ' since the V62 and V611 flags belong to separate enum types. It is set last,
                ' after all the data fields.
                .EditFlag = GetEditFlag(source.EditFlag)

            End With
            ' Returns the same object that dest now refers to, so callers may use either the
            ' return value or their ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' string型bool値の変換
        ''' </summary>
        ''' <param name="strParam">文字列ブール値</param>
        ''' <returns>Boolean値</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so both give False. Any other text
            ' goes to CBool, which accepts "True" or "False" in any letter case and numeric
            ' strings (nonzero is True), and throws InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' データコレクションの中身をコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection

            'アドレス帳データ
            Dim destAbbr As New DataObjectV611.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every entry is kept, including those whose send mode is
            ' NotRegistered, and each goes through the reflection-based Convert overload below
            ' rather than ConvertItem.
            Dim sorceAbbr As DataObjectV62.Device.Address.CAbbr


            '旧データのインスタンスを取り出し
            For Each sorceAbbr In sourceList

                '取得したインスタンスのデータを新データを取り出し
                destAbbr.Add(Convert(sorceAbbr))

            Next

            Return destAbbr
        End Function


        ''' <summary>
        ''' データコピー
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr

            ' Defaults are applied before the transfer, so any member the transfer leaves
            ' unwritten keeps its SetDefault value.
            Dim dest As New DataObjectV611.Device.Address.CAbbr

            'ITが用意したデフォルト値をセットする
            dest.SetDefault(True) '初期値セット用のメソッドがないので

            ' obj refers to the same instance as dest, typed as Object for the Transfer call, so
            ' whatever Transfer writes through it shows on dest.
            Dim obj = CType(dest, Object)

            ' The transfer runs before EditFlag is set, so the GetEditFlag mapping replaces any
            ' value Transfer wrote there.
            CTransferByReflection.Transfer(source, obj)
            '状態がなぜかコレクションにないためコード変換において変換する
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
