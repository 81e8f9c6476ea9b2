'アドレス情報クラスの変換を行うクラス
Namespace V53toV41.Address

    ''' <summary>
    ''' DataObjectV53版からDataObjectV41版への変換を行う機能を提供します
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' List型の短縮通番情報からコレクション型の短縮通番情報へ変換します
        ''' </summary>
        ''' <param name="sourceList">List型の短縮通番リスト</param>
        ''' <returns>コレクション型の短縮通番リスト</returns>
        ''' <remarks>短縮宛先番号と利用可否のコンパチが無い為、データの変換は必要ない<br/>
        ''' <list type="bullet">
        ''' <item><description>短縮通番IDとコンパチが無い為、データの変換は必要ない</description></item>
        ''' <item><description>利用可否とコンパチが無い為、データの変換は必要ない</description></item>
        ''' </list>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
            ' Builds a fresh V41 list in source order, converting only entries whose send mode
            ' passes IsEnableSendMode. ConvertItem is given Nothing, so it creates a new V41 entry
            ' for each one. An empty source gives an empty list, and three sources of which one
            ' has send mode Webdav give two entries.
            Dim destList As New DataObjectV41.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList

                ' Entries with send mode None, NotRegistered or Webdav are dropped here, so the
                ' result can be shorter than the source and positions no longer line up one to
                ' one.
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If

            Next

            Return destList
        End Function


        ''' <summary>
        ''' EditFlagに変更のある短縮通番情報をDestのコレクションに移動します
        ''' </summary>
        ''' <param name="sourceList">List型の短縮通番リスト</param>
        ''' <param name="destList">コレクション型の短縮通番リストDest</param>
        ''' <returns>移動を行った数</returns>
        ''' <remarks>短縮宛先番号と利用可否のコンパチが無い為、データの変換は必要ない。<br/>
        ''' <list type="bullet">
        ''' <item><description>短縮通番IDとコンパチが無い為、データの変換は必要ない</description></item>
        ''' <item><description>送信機能とコンパチが無い為、データの変換は必要ない</description></item>
        ''' <item><description>利用可否とコンパチが無い為、データの変換は必要ない</description></item></list>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' indexList collects the destList positions that may be overwritten, and indexcount is
            ' how many it holds. The array starts as Nothing and grows by one element per
            ' qualifying slot.
            Dim indexList() As Integer = Nothing
            Dim indexcount As Integer = 0
            Dim intMoveCount As Integer = 0

            With destList

                ' Slots are collected only while intStartIndex is at most .Count - 1. With 5
                ' entries, a start index of 3 scans positions 3 and 4, and a start index of 4
                ' scans position 4 only.
                If intStartIndex <= .Count - 1 Then
                    'Listに対して変更があったインデックス(Add・Update・Delete)を取得する
                    For i = intStartIndex To .Count - 1
                        ' Only Modified and Deleted destination slots qualify. Those two cases do
                        ' nothing and leave the Select for the code below, while any other flag
                        ' reaches Continue For and the slot is skipped.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve grows the array by one while keeping the earlier
                        ' positions. With flags Registered, Modified, Registered, Deleted,
                        ' Modified at positions 0 to 4 and a start index of 1, the array ends as
                        ' 1, 3, 4 and indexcount is 3.
                        ReDim Preserve indexList(indexcount)
                        indexList(indexcount) = i
                        indexcount += 1
                    Next

                    'ListにADD・Update・Deleteが存在する場合
                    If indexcount > 0 Then
                        ' Sources are taken in list order, and only those flagged Registered,
                        ' Appended or Modified in the V53 enum can fill a slot. Any other source
                        ' flag matches no case, and that source is passed over.
                        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Eligible sources beyond the slots found are not copied. If
                                    ' there are fewer, the remaining slots keep their old contents.
                                    If intMoveCount >= indexcount Then Exit For
                                    ' A source whose send mode is rejected by IsEnableSendMode
                                    ' uses up no slot, so the next eligible source gets that same
                                    ' slot.
                                    If IsEnableSendMode(source) Then
                                        ' The slot's AbbrNo is saved because ConvertItem
                                        ' overwrites it with the source number, and it is written
                                        ' back right after. Each slot therefore keeps its own
                                        ' number while taking every other field from the source.
                                        ' Because the slot object is not Nothing, ConvertItem
                                        ' fills it in place instead of creating a new entry.
                                        ' Continuing the example above with sources A, B, C and D
                                        ' all eligible, A goes into position 1, B into 3 and C
                                        ' into 4, and D is left out by the count check above.
                                        Dim strAbbrNo As String = .Item(indexList(intMoveCount)).AbbrNo
                                        ConvertItem(source, .Item(indexList(intMoveCount)))
                                        .Item(indexList(intMoveCount)).AbbrNo = strAbbrNo
                                        ' intMoveCount is both the next index into indexList and
                                        ' the count returned. It stays 0 when the start index is
                                        ' past the end or when no slot or source qualifies.
                                        intMoveCount += 1
                                    End If

                            End Select
                        Next
                    End If
                End If

                '移動を行った数を返す
                Return intMoveCount

            End With
        End Function

        ''' <summary>
        ''' 送信機能が有効な場合Trueを返します
        ''' </summary>
        ''' <param name="source">短縮通番情報</param>
        ''' <returns>送信機能が有効の場合Trueを返します</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

            ' Serves as the filter for CreateCollection and MoveCollection. None, NotRegistered
            ' and Webdav give False, and every other send mode value, including any not named
            ' here, gives True.
            Select Case source.WhatIsMySendMode

                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None,
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.Webdav

                    Return False

                Case Else

                    Return True

            End Select

        End Function

        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換したクラスを返します</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

            ' When dest is Nothing a new V41 entry is built; otherwise the passed object is
            ' updated in place, which is how MoveCollection overwrites existing slots. Because
            ' dest is ByRef, a caller's variable that held Nothing receives the new object, and
            ' the same object is also returned.
            If dest Is Nothing Then

                dest = New DataObjectV41.Device.Address.CAbbr

            End If

            With dest
                '*************************************************************************
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'グループ機能の利用可否があった場合,Noにする
                '0:NONEの内部値は"0"  内部値を設定
                .ReferLicence = New DataObjectV41.Device.Address.Parameter.CReferLicence
                ' A new ReferLicence object replaces whatever dest held, so on a reused slot its
                ' old values are discarded. Only ReferPossibleLevel comes from the source, while
                ' UseReferLicence is fixed to Level and the group number to 0 whatever the source
                ' holds.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '*************************************************************************
                With .SendConfiguration
                    ' Unlike ReferLicence, the nested SendConfiguration objects are not created
                    ' here. Each value is written into the object dest already holds, so those
                    ' objects must exist before this call.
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
                        ' The per-mode blocks below copy the settings of every mode, not only
                        ' those of the selected SendMode, so a slot reused by MoveCollection has
                        ' all of them replaced.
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

                        '2015/11/13 適用機種検討_No:F/W追加開発-S010 バージョンアップ＿Sip Fax追加開発
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '診断機能追加開発
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '↑↑↑2014/11/04 ここまで

                        '2016/09/01 バックアップ＆セキュリティー #465 SDKコード投入 (WebDAV送信機能追加開発) -S
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '2016/09/01 バックアップ＆セキュリティー #465 SDKコード投入 (WebDAV送信機能追加開発) -E

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' Both this AbbrNo inside AddressInfo and GroupAbbrNo come from the
                        ' source. MoveCollection restores only the top-level AbbrNo, not this one.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME values are copied one by one into the SmimeSetting object dest
                        ' already has, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                '*************************************************************************
                With .FaxConfiguration
                    '*******************************************************************
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine

                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' Line is copied, but the CommLine property is written only when the
                            ' source value is Line3 or Line4, which become None. For any other
                            ' source value, such as Line2, dest keeps whatever CommLine it already
                            ' had: the value on a new entry, or the old value on a slot reused by
                            ' MoveCollection.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            '2015/11/13 適用機種検討_No:F/W追加開発-S010 バージョンアップ＿Sip Fax追加開発
                            'Line3,4選択時はNoneに置き換える
                            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") OrElse _
                             source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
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
                    '*******************************************************************
                    '2014/04/14 機能改善
                    With .IfaxMode
                        '新センドバーモード追加
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' Each resolution flag is a string on the V53 side and a Boolean
                                ' on the V41 side, so ChengeBoolean turns it into True or False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper width and compression flags have the same type on both
                                ' sides and are copied without conversion.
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
                '*************************************************************************
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' dest is returned as well as passed back through the ByRef parameter, so
            ' CreateCollection can add the result directly.
            Return dest

        End Function
        '2014/4/14 機能改善 型を合わせる
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim convert_result As Boolean
            ' An empty string becomes False. Any other text goes through CBool, so True and False
            ' map directly, and text that CBool cannot read raises InvalidCastException.
            If strParam = "" Then
                'DataObject Setdefault Resolution
                convert_result = False
            Else
                convert_result = CBool(strParam)
            End If

            Return convert_result

        End Function
        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="sourceList">短縮通番クラスのコレクション</param>
        ''' <returns>変換した短縮通番クラスのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this applies no send-mode filter. Every source entry is
            ' converted through the single-item Convert below, so the result has the same count
            ' and order as the source.
            Dim destinationList As New DataObjectV41.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList

                destinationList.Add(Convert(source))

            Next

            Return destinationList

        End Function

        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="source">短縮通番クラス</param>
        ''' <returns>変換した短縮通番クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

            ' SetDefault(True) is called on the new entry before Transfer, so the reflection copy
            ' writes over the defaults rather than the defaults overwriting the copied values.
            Dim destination As New DataObjectV41.Device.Address.CAbbr
            'リフレクションコピーの前に、下記をコール
            destination.SetDefault(True)
            ' Transfer receives the entry through an Object variable, and destination itself is
            ' what gets returned below.
            Dim ob As Object = destination
            CTransferByReflection.Transfer(source, ob)

            ' EditFlag is set after Transfer, so the flag converted by GetEditFlag replaces
            ' whatever the reflection copy left there.
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destination

        End Function

    End Class

    ''' <summary>
    ''' DataObjectV53版からDataObjectV41版への変換を行う機能を提供します
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="sourceList">短縮通番クラスのコレクション</param>
        ''' <returns>変換した短縮通番クラスのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection

            ' Every group entry is converted without filtering, keeping the source count and
            ' order.
            Dim destinationList As New DataObjectV41.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList

                destinationList.Add(Convert(source))

            Next

            Return destinationList

        End Function

        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="source">短縮通番クラス</param>
        ''' <returns>変換した短縮通番クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr

            ' After SetDefault(True), fields are copied by name rather than by reflection. The
            ' ReferLicence values are written into the object dest holds after SetDefault.
            Dim dest As New DataObjectV41.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' AbbrNoList is replaced with a new empty list and then filled with the source numbers
            ' in order, duplicates included, so no default entries remain.
            dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList()

            For Each strabbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strabbrNo)
            Next

            dest.Model = source.Model

            ' All three ReferLicence values come from the source here. CAbbr.ConvertItem, by
            ' contrast, fixes UseReferLicence to Level and the group number to 0.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo

            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

    ''' <summary>
    ''' DataObjectV53版からDataObjectV41版への変換を行う機能を提供します
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="sourceList">プログラムキークラスのコレクション</param>
        ''' <returns>変換したプログラムキークラスのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection

            ' Every program key is converted through the single-item Convert below, without
            ' filtering.
            Dim destinationList As New DataObjectV41.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList

                destinationList.Add(Convert(source))

            Next

            Return destinationList

        End Function

        ''' <summary>
        ''' DataObjectV53を変換してDataObjectV41を返します
        ''' </summary>
        ''' <param name="source">プログラムキークラス</param>
        ''' <returns>変換したプログラムキークラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey

            ' Follows the same pattern as CAbbr.Convert: defaults first, then the reflection copy,
            ' then EditFlag last so the converted flag is the one kept.
            Dim dest As New DataObjectV41.Device.Address.CProgramKey
            dest.SetDefault(True)
            Dim ob As Object = dest
            CTransferByReflection.Transfer(source, ob)

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
