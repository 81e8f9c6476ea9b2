' Converts V55 address-book entries into their V41 form, either as a new collection or by
' overwriting slots in a V41 collection the caller already holds. CreateCollection and
' MoveCollection both drop source entries whose send mode is NotRegistered. Each remaining entry
' goes to ConvertItem, which copies the settings member by member, fixes the reference-licence
' fields to constants, turns the IFAX resolution strings into Booleans and maps the edit flag
' through CCommon.GetEditFlag. ConvertItem overwrites AbbrNo, so MoveCollection saves each slot's
' own number before the call and restores it after. The Convert overloads work differently: they
' keep every entry, start each target from SetDefault(True), copy members with
' CTransferByReflection and set only the edit flag by hand.
Imports DRADEVIO.bt.psa.v4.Common.SharedData
Imports DRADEVIO.bt.psa.v4.Common.Function.Conversion

Namespace V55toV41.Address

#Region " Address.CAbbr Class "

    Public Class CAbbr

        ''' <summary>
        ''' 宛先コレクションを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元宛先コレクション</param>
        ''' <returns>変換後宛先コレクション</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As v4.DataObjectV55.Device.Address.CAbbrCollection) _
                            As v4.DataObjectV41.Device.Address.CAbbrCollection

            ' The result keeps the source order and is a new, non-Nothing collection; an empty
            ' source gives an empty result.
            Dim CAbbrCollection As New v4.DataObjectV41.Device.Address.CAbbrCollection()
            Dim SrcCAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr
            For Each SrcCAbbrCollection In sourceList
                ' Entries whose send mode is NotRegistered are skipped, so the result can be
                ' shorter than sourceList; for example, four source entries with one unregistered
                ' give three.
                If Not IsEnableSendMode(SrcCAbbrCollection) Then
                    Continue For
                End If
                ' Passing Nothing makes ConvertItem create a new V41 entry, so every added item is
                ' a new object of its own.
                CAbbrCollection.Add(ConvertItem(SrcCAbbrCollection, Nothing))
            Next

            Return CAbbrCollection
        End Function

        ''' <summary>
        ''' <para>宛先コレクションの編集データを設定リストへ反映させます。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">保持しているコレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換対象件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV55.Device.Address.CAbbrCollection, _
                                                ByRef destList As v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            Dim intDestIndex As Integer
            Dim i As Integer
            ' arrDestIndex collects the destList positions that may be overwritten. It stays
            ' Nothing until the first match and grows by one element per match through ReDim
            ' Preserve, while i holds its length.
            Dim arrDestIndex() As Integer = Nothing
            i = 0
            ' intIndex is both the next position to use in arrDestIndex and the count of entries
            ' written, which is the return value.
            Dim intIndex As Integer = 0

            Dim SrcCAbbr As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr

            With destList
                ' If intStartIndex is past the last index of destList, nothing is written
                ' and 0 is returned.
                If intStartIndex > .Count - 1 Then
                    Return intIndex
                End If
                ' Only positions from intStartIndex to the end are examined, so slots before the
                ' start index are never touched.
                For intDestIndex = intStartIndex To .Count - 1
                    ' A slot qualifies only when its V41 EditFlag is Deleted or Modified. The two
                    ' empty Case branches fall through to the recording below, and every other
                    ' flag skips the position.
                    Select Case .Item(intDestIndex).EditFlag
                        Case v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve arrDestIndex(i)
                    arrDestIndex(i) = intDestIndex
                    i = i + 1
                Next

                ' If no slot qualified, arrDestIndex is still Nothing; this guard keeps the source
                ' loop from indexing it, and the method returns 0.
                If i > 0 Then
                    For Each SrcCAbbr In sourceList
                        ' A source entry takes part only if its flag is Appended, Deleted or
                        ' Modified and its send mode is registered. Eligible entries are paired
                        ' with slots in the order both lists are walked.
                        Select Case SrcCAbbr.EditFlag
                            Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        If Not IsEnableSendMode(SrcCAbbr) Then
                            Continue For
                        End If

                        ' This check comes after the filters, so an ineligible source entry never
                        ' uses up a slot. Example: with slots at positions 1, 3 and 4 and five
                        ' eligible source entries, three are written and 3 is returned. With two
                        ' eligible entries, positions 1 and 3 are overwritten, position 4 keeps
                        ' its data, and 2 is returned.
                        If intIndex >= i Then
                            Exit For
                        End If

                        ' ConvertItem replaces AbbrNo with the source's number, so the slot's own
                        ' AbbrNo is saved here and written back after the call; otherwise the slot
                        ' would take the source's number.
                        Dim strAbbrNo As String = .Item(arrDestIndex(intIndex)).AbbrNo
                        ' The slot object is not Nothing, so ConvertItem fills it in place instead
                        ' of creating a new one, and its EditFlag becomes the mapped source flag.
                        ConvertItem(SrcCAbbr, .Item(arrDestIndex(intIndex)))
                        .Item(arrDestIndex(intIndex)).AbbrNo = strAbbrNo
                        intIndex = intIndex + 1
                    Next
                End If
            End With
            ' The returned count is the number of slots overwritten, which is at most the number
            ' of qualifying slots in destList.
            Return intIndex
        End Function

        ''' <summary>
        ''' 指定宛先の宛先種別が変換元機種で使用されているか確認する
        ''' </summary>
        ''' <param name="source">変換元宛先</param>
        ''' <returns>True=使用する；False=使用しない</returns>
        Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Returns False only for NotRegistered; any other send mode value yields True.
            Select Case (source.WhatIsMySendMode)
                Case v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' 宛先を変換します。
        ''' </summary>
        ''' <param name="source">変換元宛先</param>
        ''' <param name="dest">変換後宛先</param>
        ''' <returns>変換後宛先</returns>
        ''' <remarks>引数の変換後宛先にNothingを指定した場合は内部でインスタンスを生成します。</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV41.Device.Address.CAbbr) _
                                           As v4.DataObjectV41.Device.Address.CAbbr

            ' When Nothing is passed, a new V41 entry is created and handed back through the ByRef
            ' parameter. Otherwise the given object is modified and returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV41.Device.Address.CAbbr
            End If

            With dest
                ' AbbrNo is overwritten here unconditionally, and MoveCollection relies on this
                ' when it restores the slot's number after the call.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                '参照権限
                .ReferLicence = New v4.DataObjectV41.Device.Address.Parameter.CReferLicence
                ' The reference-licence object has just been replaced by a new one, so nothing of
                ' dest's earlier licence survives. Only ReferPossibleLevel comes from the source;
                ' UseReferLicence is always "Level" and ReferGroupNo always "0", whatever the
                ' source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信設定
                With .SendConfiguration
                    ' SendConfiguration and its nested parts are not recreated but written member
                    ' by member, so any member not assigned below keeps the value dest already
                    ' had.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知受信設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '通知受信設定(件名/本文)
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '送信先種別
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' The settings of every destination type (mail, FTP, SMB, box, fax, IFAX,
                        ' SIP fax, IP-address fax, WebDAV) are copied whichever send mode is
                        ' selected, so modes not in use also take the source's values.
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

                        ' AddressInfo has its own AbbrNo and GroupAbbrNo apart from the top-level
                        ' AbbrNo. MoveCollection restores only the top-level one, so this inner
                        ' number keeps the source's value.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'SMIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                'fax設定
                With .FaxConfiguration

                    'fax機能のネットワークファクス設定
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Fax一般設定
                    '----------------------------------------------
                    With .FaxCommonMode
                        'FAX機能
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '回線
                        With .CommLine
                            ' IsAutoInfo and Line are copied directly, but the CommLine value
                            ' itself is not copied.
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' CommLine is written only when the source holds "Line3" or "Line4",
                            ' both of which become "None". Any other source value leaves dest's
                            ' CommLine unchanged: a new dest keeps its constructor value, and a
                            ' reused MoveCollection slot keeps its previous one.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '受信設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        '読み込んだ原稿を送信する原稿が存在しなくなったらCSモードへ戻る
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        'FAX番号のチェック
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '----------------------------------------------

                    'FAX送信モード
                    '----------------------------------------------
                    With .FaxSendMode
                        'クイック送信
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        'パスワード送信
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        'ポーリング送信
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        'Fコード
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        'ID送信
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        'タイマー送信
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        '送信識別(副アドレス)
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        'パスワード
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '----------------------------------------------

                    'IFAX設定
                    '----------------------------------------------
                    With .IfaxMode

                        'IFAX設定/ダイレクトSMTP送信
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'IFAX設定/ダイレクトSMTP送信/解像度
                            With .ResolutionCapability
                                ' The V55 resolution flags are strings, so each one goes through
                                ' ChengeBoolean; for example, "" becomes False and "True" becomes
                                ' True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'IFAX設定/ダイレクトSMTP送信/用紙サイズ
                            With .PaperCapability
                                ' Paper width and compression flags are assigned straight across,
                                ' without ChengeBoolean.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'IFAX設定/ダイレクトSMTP送信/画像圧縮形式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                    '----------------------------------------------

                End With
                ' V55 and V41 edit flags are separate enum types, so the flag is mapped through
                ' CCommon.GetEditFlag rather than copied.
                .EditFlag = v4.DataConvertV55.UnityToUnity.V55toV41.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' This is the same object dest now refers to, so callers can use either the return
            ' value or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' 文字列をBoolean型に変換します
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>Boolean型</returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB string comparison Nothing equals "", so a missing value also returns False and
            ' never reaches CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric strings where
            ' nonzero means True; any other text raises InvalidCastException.
            Return CBool(strParam)
        End Function


        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry regardless of send mode and converts
        ''' through reflection rather than ConvertItem. The fixed reference-licence values and the
        ''' CommLine handling are therefore not applied here.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV55.Device.Address.CAbbrCollection) _
            As v4.DataObjectV41.Device.Address.CAbbrCollection

            ' The new collection follows source order, and an empty source gives an empty result.
            Dim dest As New v4.DataObjectV41.Device.Address.CAbbrCollection
            Dim src As v4.DataObjectV55.Device.Address.CAbbr
            For Each src In sourceList
                dest.Add(Convert(src))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV55.Device.Address.CAbbr) _
            As v4.DataObjectV41.Device.Address.CAbbr

            Dim dest As New v4.DataObjectV41.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so any value the transfer writes takes
            ' precedence over the default.
            dest.SetDefault(True)
            ' dest is passed to Transfer as Object. The method returns the local dest, so only
            ' changes made to that same object are kept.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' The flag is set after the transfer, so the value mapped by CCommon.GetEditFlag
            ' replaces whatever the transfer wrote there.
            dest.EditFlag = v4.DataConvertV55.UnityToUnity.V55toV41.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

#End Region

End Namespace
