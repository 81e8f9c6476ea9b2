' Converts V51 address-book entries into V401 entries, either as a new collection or by
' overwriting chosen slots of an existing V401 collection. CreateCollection and MoveCollection
' both skip entries whose send mode is None, as judged by IsEnableSendMode. Both hand each
' remaining entry to ConvertItem, which copies the send, fax and internet-fax settings field by
' field and turns the resolution strings into booleans through ChengeBoolean. MoveCollection keeps
' each destination slot's own AbbrNo, while CreateCollection takes it from the source. A separate
' pair of Convert methods converts every entry without the send-mode filter, starting from a V401
' object prepared with SetDefault and filling it through CTransferByReflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace v51toV401.Address

    ''' <summary>
    ''' アドレス帳コンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' BackUpData作成時に全てコンバートする
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks>
        ''' </remarks>
        Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
            ' Only entries that pass IsEnableSendMode are converted, so the result can be shorter
            ' than sourceList. Each converted entry becomes a new V401 object because ConvertItem
            ' gets Nothing as its destination.
            Dim dest As New DataObjectV401.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV51.Device.Address.CAbbr
            For Each sourceItem In sourceList
                If (IsEnableSendMode(sourceItem)) Then
                    ''V401:eFAX_IP_PHONE・・・Fax、VoIP Fax・・・・FaxIPFaxModeへ
                    ''V401:eIFAX・・・ ・・・IFaxModeへ
                    dest.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' ActivationKey追加時の更新処理用
        ''' UserData更新時に差分のみコンバートする
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">コンバート開始インデックス</param>
        ''' <returns>処理済みデータ数</returns>
        ''' <remarks>
        ''' [注]V50のsourceListにインデックス0は入っていない。
        ''' destList（変換先）にはインデックス0（Egretで管理するデータ）がある。
        ''' 故に変換先(destList)のインデックスと変換元(sourceList)のインデックスは１ずらすこと。
        ''' 呼び出し元で合わせること。
        ''' </remarks>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection _
                                     , ByRef destList As DataObjectV401.Device.Address.CAbbrCollection _
                                     , ByVal intStartIndex As Integer) As Integer
            ' i walks destList and intDestIndex collects slot positions, with iDestIndex counting
            ' them. iSourceIndex counts the slots already filled, and it is the value the function
            ' returns.
            Dim i As Integer
            'UserData変更・・・全てのデータをUserDataより削除⇒書き込む
            Dim intDestIndex() As Integer

            Dim iDestIndex As Integer = 0
            Dim iSourceIndex As Integer = 0

            ' destList is passed ByRef, but only existing items are changed in place; the
            ' collection itself is never replaced, extended or shortened.
            With destList
                ' When intStartIndex is larger than Count - 1, nothing is collected and 0 is
                ' returned.
                If intStartIndex <= (.Count - 1) Then
                    'destlist（コレクションデータ）に対する差分のインデックスを求める
                    'UserData内にあるデータのリストを作って置く
                    For i = intStartIndex To (.Count - 1)
                        ' Only destination items flagged Appended or Deleted become slots,
                        ' gathered in ascending order from intStartIndex. Items with any other
                        ' flag, and all items before intStartIndex, are left alone.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'UserDataに対して（削除対象のデータ）のインデックスを保存
                                ReDim Preserve intDestIndex(iDestIndex)
                                intDestIndex(iDestIndex) = i
                                iDestIndex += 1
                        End Select
                    Next

                    ' With no slot, sourceList is not read and 0 is returned.
                    If iDestIndex > 0 Then
                        For Each sourceItem As DataObjectV51.Device.Address.CAbbr In sourceList
                            Select Case sourceItem.EditFlag

                                ' Only source entries flagged Registered or Modified are
                                ' candidates; entries with any other flag are passed over.
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' A candidate also needs a send mode other than None, and it
                                    ' is used only while unfilled slots remain. The loop keeps
                                    ' running after that but moves nothing more. With slots at 1
                                    ' and 4 and three usable source entries, items 1 and 4 are
                                    ' overwritten and 2 is returned.
                                    If (IsEnableSendMode(sourceItem)) AndAlso iSourceIndex < iDestIndex Then

                                        ''V401:eFAX_IP_PHONE・・・Fax、VoIP Fax・・・・FaxIPFaxModeへ
                                        ''V401:eIFAX・・・ ・・・IFaxModeへ
                                        Dim strAbbrNo As String = destList.Item(intDestIndex(iSourceIndex)).AbbrNo
                                        ' The slot's AbbrNo was saved just above because
                                        ' ConvertItem replaces it with the source's number.
                                        ' Putting it back afterwards means the slot keeps its own
                                        ' number and takes every other field from the source.
                                        ConvertItem(sourceItem, destList.Item(intDestIndex(iSourceIndex)))
                                        destList.Item(intDestIndex(iSourceIndex)).AbbrNo = strAbbrNo
                                        iSourceIndex += 1
                                    End If

                            End Select
                        Next

                    End If

                End If

            End With

            ' The count is never larger than the number of slots found.
            Return iSourceIndex
        End Function


        ''' <summary>
        ''' SendModeの値が変換対象かをチェック
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換可能ならtrue。それ以外はfalseを返す</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV51.Device.Address.CAbbr) As Boolean
            Dim bolResult As Boolean

            ' Entries whose WhatIsMySendMode equals SendModeType.None return False and are left
            ' out of both CreateCollection and MoveCollection. Every other send mode returns True.
            Select Case source.WhatIsMySendMode
                Case Is = DataObjectV51.Device.Common.CEnumDefine.SendModeType.None, DataObjectV51.Device.Common.CEnumDefine.SendModeType.None, DataObjectV51.Device.Common.CEnumDefine.SendModeType.None
                    ''スゴ録に設定された宛先はコンバートしない
                    bolResult = False
                Case Else
                    bolResult = True
            End Select

            Return bolResult
        End Function


        ''' <summary>
        ''' 単一データ用
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.Address.CAbbr _
                                         , ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

            ' A Nothing dest is replaced by a new object that the caller's ByRef variable also
            ' receives, and a supplied dest is updated in place. Nested sections of dest, such as
            ' SendConfiguration and FaxConfiguration, are written into rather than created. source
            ' and its sections are read without Nothing checks. AbbrNo is taken from the source,
            ' which is why MoveCollection restores the slot's own number after this call.
            If dest Is Nothing Then dest = New DataObjectV401.Device.Address.CAbbr()

            With dest
                '--- CAbbr ---
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'referLicence　なし・・・Levelを「0」で補填
                .ReferLicence = New DataObjectV401.Device.Address.Parameter.CReferLicence()
                ' ReferLicence is always a new object set to level-based reference. The level
                ' comes from the source, and the group number is fixed at 0 because no group is
                ' read from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0" 'v50にはGroupの概念はない。   

                '--- SendConfiguration ---
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '--- NotificationMode ---
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '--- EmailMode ---
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '--- EmailInfo ---
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '--- AddressInfo ---
                    With .AddressInfo
                        ' The send mode is copied as it is, and every per-mode section below is
                        ' copied whatever mode is set, so settings for unused modes carry over as
                        ' well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '--- EmailMode ---
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '--- FtpServerMode ---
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
                        '--- SmbMode ---
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '--- BoxMode ---
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        '--- FaxMode ---
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '--- IfaxMode ---
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '--- SipFaxMode ---
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '--- IPAddressFaxMode ---
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '--- WebDavMode ---
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        'V50専用パラメータ
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo           ''外部アドレス帳での番号（V50のLocal終端装置Egret対応のため、Egret非対象機種ではNothing）
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo ''グループNO（メモリー送信の所属するグループアドレス帳番号）

                        'V401エントリーに新規追加のパラメータ
                        '' V50側は無条件（sendMode=eMemoryBが登録されていなければ無条件）で宛先をリンク出来る
                        ''→V401移行後はその逆：（sendMode=eMemoryBが登録されていなければリンク出来ない）
                        ''→さらにV50の登録宛先に合わせる等、考慮する必要がある
                        With .SmimeSetting
                            ' The S/MIME address link and certificate fields, and SmimeData after
                            ' them, are copied without any change or check.
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        End With
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                '--- FaxConfiguration ---
                With .FaxConfiguration
                    '--- NetworkFaxMode ---
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model '' IFA Only
                    '--- FaxCommonMode ---
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability '' Fax Only
                        '--- CommLine ---
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '--- InOutSide ---
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal '' Fax Only
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck '' Fax Only


                    End With
                    '--- FaxSendMode ---
                    With .FaxSendMode
                        ' The fax send options and the timer's hour and minute are copied
                        ' directly, with no range or consistency checks between them.
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend '' Fax Only
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend '' Fax Only
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend '' Fax Only
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode '' Fax Only
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend '' Fax Only
                        '--- Timer ---
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '--- TimeAccessValue ---
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    '--- IfaxCapability ---
                    With .IfaxMode
                        '--- Capability ---
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability '' IFA Only
                            '--- ResolutionCapability ---
                            'V50:文字   ⇒    v401:boolean
                            With .ResolutionCapability
                                ' Resolution flags are strings on the V51 side and booleans on
                                ' V401. ChengeBoolean gives False for an empty value and otherwise
                                ' parses the text, so text that is neither boolean nor numeric
                                ' throws at this point.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With
                            '--- PaperCapability ---
                            With .PaperCapability
                                ' Paper widths and compression flags are already booleans on both
                                ' sides and are copied directly.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 '' IFA Only
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 '' IFA Only
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 '' IFA Only
                            End With
                            '--- Compression ---
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh '' IFA Only
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr '' IFA Only
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr '' IFA Only
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig '' IFA Only
                            End With
                        End With
                    End With
                End With

                '--- EditFlag ---
                .EditFlag = DataConvertV51.UnityToUnity.v51toV401.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same instance as dest, which is why MoveCollection can
            ' ignore the return value.
            Return dest

        End Function

        ''' <summary>
        ''' 文字列をブール値に変換
        ''' </summary>
        '''<param name="strParam"></param>
        '''<remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to an empty string here, so
            ' both give False. Other values go through CType, which accepts True or False in any
            ' letter case and numeric text (zero gives False, any other number True). Any other
            ' text throws InvalidCastException.
            If strParam = "" Then
                ''''basic準拠
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function

        '--- 変換ロジック ---
        Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every entry is converted, including those whose send mode
            ' is None, and each goes through the per-item Convert below instead of ConvertItem. An
            ' empty source gives an empty collection.
            Dim dest As New DataObjectV401.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV51.Device.Address.CAbbr In sourceList

                dest.Add(Convert(sourceItem))

            Next

            Return dest

        End Function

        Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

            ' SetDefault runs before the reflection transfer, so any field that Transfer writes
            ' ends up with the transferred value.
            Dim dest As New DataObjectV401.Device.Address.CAbbr
            dest.SetDefault(True)

            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)

            ' EditFlag is assigned after the transfer, so the returned entry always carries the
            ' flag mapped by GetEditFlag, whatever Transfer wrote there.
            dest.EditFlag = DataConvertV51.UnityToUnity.v51toV401.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
