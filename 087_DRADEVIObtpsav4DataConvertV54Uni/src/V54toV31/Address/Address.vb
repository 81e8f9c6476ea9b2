' Converts v5.4 address-book data objects into their v3.1 counterparts: single-destination entries
' (CAbbr), group entries (CGroupAbbr) and program keys (CProgramKey). Each class pairs a per-item
' Convert with a collection Convert. The collection Convert walks the source in order and adds one
' converted item per source item. CAbbr also has a hand-written field mapping, ConvertItem.
' CreateCollection uses it to build a new list of send-mode-eligible entries, and MoveCollection
' uses it to overwrite existing v3.1 entries in place. Every conversion path sets the v3.1 edit
' flag last, from the source's flag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3


Namespace V54toV31.Address

#Region "CAbbr"
    ''' <summary>
    ''' CAbbr has two separate conversion paths. ConvertItem copies a fixed set of fields by hand
    ''' and is paired with the IsEnableSendMode filter. Convert hands the whole object to
    ''' CTransferByReflection.Transfer and applies no send-mode filter.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a fresh v3.1 list holding only the entries whose send mode passes
        ''' IsEnableSendMode, in source order; an empty source gives an empty list. Unlike Convert,
        ''' each item goes through ConvertItem and is not first reset with SetDefault.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection _
            ) As DataObjectV31.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV31.Device.Address.CAbbrCollection

            ' 所有しているアドレス帳要素の数だけループ
            For Each source As DataObjectV54.Device.Address.CAbbr In sourceList

                ' 送信モードが"英翻訳"のアドレス帳を書き換える
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new v3.1 entry; there is no
                    ' caller variable for the ByRef write-back, so the returned object is what
                    ' gets added.
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If

            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing v3.1 entries in place instead of adding new ones. It first records,
        ''' from intStartIndex on, the positions of destination entries flagged Modified or Deleted.
        ''' It then hands those positions, in order, to source entries flagged Modified, Deleted or
        ''' Registered whose send mode is eligible, and returns how many it overwrote. Example: 5
        ''' destination entries, start 1, and flags at positions 1 to 4 of Other, Deleted, Modified,
        ''' Other record slots {2, 3}. With three eligible sources, the first two overwrite entries
        ''' 2 and 3, the third ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection, _
            ByRef destList As DataObjectV31.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer _
        ) As Integer

            Dim i As Integer
            Dim intCount As Integer = 0
            ' Grows by one element per recorded slot via ReDim Preserve and stays Nothing when no
            ' slot qualifies; it is never read in that case because the second loop runs only when
            ' intCount is above zero.
            Dim intIndex() As Integer = Nothing
            ' Next slot of intIndex to fill, and at the end the number of destination entries
            ' overwritten.
            Dim intCounter As Integer = 0


            ' Nothing is done and 0 is returned unless intStartIndex is at or below the last index;
            ' with 5 destination entries, a start index of 5 or more returns 0.
            If intStartIndex <= destList.Count - 1 Then
                '' 宛先アドレス帳が変更された場合インデックス番号を求める
                For i = intStartIndex To destList.Count - 1
                    ' The Modified and Deleted branches are empty so that matching flags leave the
                    ' Select and reach the recording lines below, while every other flag skips the
                    ' entry through Continue For.
                    Select Case destList(i).EditFlag
                        '' 変更
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                        '' 初期化、初期値
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            '' 無視
                            Continue For
                    End Select
                    ReDim Preserve intIndex(intCount)
                    intIndex(intCount) = i
                    intCount = intCount + 1
                Next

                '' もし変更されたアドレス帳がある時は
                If intCount > 0 Then
                    '' 所有しているアドレス帳要素の数だけループ
                    For Each source As DataObjectV54.Device.Address.CAbbr In sourceList
                        '' 編集フラグに応じて既存を上書きする
                        Select Case source.EditFlag

                            '' 変更、初期化、初期値
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Each eligible source takes the next recorded slot until all
                                ' intCount are used. Sources with other flags, or ineligible send
                                ' modes, use no slot.
                                If IsEnableSendMode(source) Then
                                    ' 送信モードが"英翻訳"のアドレス帳を書き換える
                                    If intCounter >= intCount Then Exit For
                                    ' ConvertItem copies source.AbbrNo into the entry, so the
                                    ' entry's own number is saved here and written back
                                    ' afterwards; each overwritten entry keeps its original number
                                    ' while its other copied fields and its edit flag come from
                                    ' the source.
                                    Dim strAbbrNo As String = destList(intIndex(intCounter)).AbbrNo
                                    ' The slot already holds an object, so ConvertItem fills that
                                    ' object instead of creating one, and fields ConvertItem does
                                    ' not write keep the values the entry had before.
                                    ConvertItem(source, destList(intIndex(intCounter)))
                                    destList(intIndex(intCounter)).AbbrNo = strAbbrNo
                                    intCounter = intCounter + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Zero when no destination entry qualified or no source entry was eligible; never more
            ' than intCount.
            Return intCounter
        End Function

        ''' <summary>
        ''' 送信モードが"英翻訳"かをチェック
        ''' </summary>
        ''' <param name="source">v5.4アドレス帳</param>
        ''' <returns>true:英翻訳なら</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV54.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered and True for every
            ' other send mode, so entries with that mode are left out of both CreateCollection and
            ' MoveCollection.
            Select Case source.WhatIsMySendMode()

                Case DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '' V4.2までのアドレス帳の場合「USB, BT, NCメモリーカード」のアドレス帳はfalseを返す
                    '' ここでは、登録したいものではないため「false」を返却する
                    Return False

                Case DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '' NextDocument用アドレス帳
                    Return False

                Case Else
                    Return True

            End Select

        End Function


        ''' <summary>
        ''' アドレス帳
        ''' </summary>
        ''' <param name="source">v5.4アドレス帳</param>
        ''' <param name="dest">v3.1アドレス帳</param>
        ''' <returns>v3.1アドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV54.Device.Address.CAbbr, _
            ByRef dest As DataObjectV31.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr
            '' v3.1アドレス帳が未生成の場合生成する
            If dest Is Nothing Then
                ' Creating the object here lets callers pass Nothing; because dest is ByRef, a
                ' caller that passed a variable gets the new object back in it.
                dest = New DataObjectV31.Device.Address.CAbbr
            End If

            ' Values are written into nested objects dest already holds; ReferLicence is the only
            ' one replaced by a new instance. Of its values, only ReferPossibleLevel comes from
            ' the source, and the group number is "0" whatever the source held.
            With dest

                '' 共通
                '' 番号
                .AbbrNo = source.AbbrNo
                '' 登録名称
                .Name = source.Name
                '' 検索キー
                .SearchKey = source.SearchKey
                '' 良く使う
                .IsWellUse = source.IsWellUse
                '' 通信設定が有効かどうか
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '' 従属不可情報
                .ReferLicence = New DataObjectV31.Device.Address.Parameter.CReferLicence
                '' 参照使用権の作成方法　”Level”固定
                .ReferLicence.UseReferLicence = "Level"
                '' 参照可能レベル
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                '' 参照使用権のあるグループレベルの番号
                .ReferLicence.ReferGroupNo = "0"

                '' 宛先情報
                With .SendConfiguration
                    '' このアドレス帳が仮想グループの場合、TRUE.
                    .SendGroup = source.SendConfiguration.SendGroup
                    '' 宛先功無通知
                    With .NotificationMode
                        ' The notification flag and its e-mail recipient info are copied one to
                        ' one from the source's notification settings.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    '' メール件名・本文情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '' アナログ 
                    '' 送信先種別
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '' 宛先情報
                    With .AddressInfo
                        '' 送信モード
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '' Email情報設定
                        With .EmailMode
                            ' Each send channel below (e-mail, FTP, SMB, box, fax, Internet fax,
                            ' SIP fax, IP-address fax) is filled from the matching source block,
                            ' so every channel's settings carry over whatever SendMode is
                            ' selected.
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        '' FTP情報設定
                        With .FtpServerMode
                            ' FTP settings, password and proxy, anonymous and passive flags
                            ' included, are copied field for field with no conversion.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        '' SMB情報設定
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '' BOX連携情報設定
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '' Fax情報設定
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With



                        '' 近ファクス情報設定
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '' SIP Fax 情報設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ''IP Address Fax情報設定
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        '' リクエストもらい受信送信先設定の有無確認
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        '' 送信先がどこかのグループに属している場合の設定
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '' SMIME情報設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' S/MIME values are written member by member into the SmimeSetting object
                        ' dest already holds, while SmimeData is assigned directly.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                    '' アナログ 
                End With

                '' Fax通信設定
                With .FaxConfiguration
                    '' ネットワークファクスモード情報設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '' 共通
                    With .FaxCommonMode
                        '' ファクス能力
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '' 回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' The source line value is read with .Equals just below, so it must
                            ' not be Nothing here.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            '' V3.2互換の場合に"Line3", "Line4"を未設定に変換
                            '' 既存の設定でvalueに設定されている場合、
                            '' LoadしてもValidate時にエラーとなるため
                            '' NEXT_DOC対応
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                ' This runs after Line was copied, so for a source line of "Line3"
                                ' or "Line4" the entry ends up with "None" assigned to CommLine.
                                .CommLine = "None"
                            End If
                        End With

                        ' Overseas, ECM-off and V.34-modem-off flags are copied one to one.
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '' 外部/内部(機密同報)
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    '' 送信モード
                    With .FaxSendMode
                        '' クイック送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        '' パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        '' F-code
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        '' IDSend
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '' タイマー
                        With .Timer
                            ' The timer's enable flag and its hour and minute are copied
                            ' separately, with no check of their ranges.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        ''パスワード送信　受信側サブアドレス
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        ''パスワード送信　受信側パスワード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    '' Ifax
                    With .IfaxMode
                        With .Capability
                            '' Ifax能力
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '' 読込可能解像度(文字列を書き換える)
                            With .ResolutionCapability
                                ' The v5.4 resolution flags are strings while v3.1 expects
                                ' booleans; ChengeBoolean turns "" into False and parses anything
                                ' else, so "True" becomes True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '' 読込可能原稿サイズ
                            With .PaperCapability
                                ' The three original-width flags are plain booleans on both sides
                                ' and are copied without conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '' 符号化方式
                            With .Compression
                                ' All four compression flags, JBIG included, are copied one to
                                ' one.
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                '' JBIG対応
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With


                '' 編集用flag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With ' dest

            ' Returns the same object held in dest, so a caller that passed an existing entry gets
            ' that entry back.
            Return dest
        End Function

        ''' <summary>
        ''' Maps an empty string to False and otherwise defers to CBool. "True" and "False"
        ''' therefore parse by name, numeric text follows CBool ("0" gives False, "1" gives True),
        ''' and any other text makes CBool throw InvalidCastException. A Nothing string compares
        ''' equal to "" in a VB Select Case, so it also yields False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Select Case strParam
                Case ""
                    Return False
                Case Else
                    Return CBool(strParam)
            End Select
        End Function

        ''' <summary>
        ''' Converts every source entry through the single-item Convert below, with no send-mode
        ''' filter, so the result has one entry per source entry, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV31.Device.Address.CAbbrCollection

            ' 所有しているアドレス帳要素の数だけループ
            For Each source As DataObjectV54.Device.Address.CAbbr In sourceList

                destList.Add(CAbbr.Convert(source))

            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr

            Dim dest As New DataObjectV31.Device.Address.CAbbr

            ' SetDefault(True) is applied before Transfer, so whatever Transfer writes takes
            ' precedence over the defaults.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            Dim Temp As DataObjectV31.Device.Address.CAbbr

            ' Temp refers to the same object as dest, so setting its EditFlag changes dest; the
            ' flag is set after Transfer so the mapped v3.1 value is the one kept.
            Temp = dest

            '' 編集用flag
            Temp.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return Temp

        End Function
    End Class
#End Region

#Region "CGroupAbbr"
    Public Class CGroupAbbr

        ''' <summary>
        ''' Produces one v3.1 group entry per source group entry, in source order; an empty source
        ''' gives an empty list.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CGroupAbbrCollection) As DataObjectV31.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV31.Device.Address.CGroupAbbrCollection

            ' 所有しているアドレス帳要素の数だけループ
            For Each source As DataObjectV54.Device.Address.CGroupAbbr In sourceList

                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CGroupAbbr) As DataObjectV31.Device.Address.CGroupAbbr

            '' v3.1アドレス帳を生成する
            Dim dest As New DataObjectV31.Device.Address.CGroupAbbr
            ' Defaults are applied first, and the fields below then overwrite them with the
            ' source's values.
            dest.SetDefault(True)

            With dest

                '' グループアドレス帳番号
                .GroupAbbrNo = source.GroupAbbrNo
                '' 名称
                .Name = source.Name
                '' 宛先集約指定
                .SendGroup = source.SendGroup
                '' 連結アドレス帳番号（リストが渡される）
                .AbbrNoList = New DataObjectV31.Device.Address.Parameter.CAbbrNoList
                ' 情報をコピー
                Dim strAbbrNo As String
                ' Each number is added to the newly created CAbbrNoList, so the v3.1 group gets
                ' its own list in source order, and an empty source list gives an empty one.
                For Each strAbbrNo In source.AbbrNoList
                    .AbbrNoList.Add(strAbbrNo)
                Next

                ''NEXT_DOC追加
                .Model = source.Model
                ' Unlike CAbbr.ConvertItem, which fixes the group number to "0" and the licence
                ' mode to "Level", group entries take all three ReferLicence values from the
                ' source.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                '' 編集用flag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest

        End Function

    End Class
#End Region

#Region "CProgramKey"
    ''' <summary>
    ''' Program keys follow the same pattern as CAbbr.Convert: defaults first, then
    ''' CTransferByReflection.Transfer, then the edit flag.
    ''' </summary>
    Public Class CProgramKey
        '' プログラムキー
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CProgramKeyCollection) As DataObjectV31.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV31.Device.Address.CProgramKeyCollection
            ' 所有しているアドレス帳要素の数だけループ
            For Each source As DataObjectV54.Device.Address.CProgramKey In sourceList

                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CProgramKey) As DataObjectV31.Device.Address.CProgramKey

            Dim dest As New DataObjectV31.Device.Address.CProgramKey

            dest.SetDefault(True)

            ' EditFlag is assigned after Transfer, so the value from GetEditFlag replaces whatever
            ' Transfer wrote to it.
            CTransferByReflection.Transfer(source, CObj(dest))

            '' 編集用flag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
#End Region

End Namespace
