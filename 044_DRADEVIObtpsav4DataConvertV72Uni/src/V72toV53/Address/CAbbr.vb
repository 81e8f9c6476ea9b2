' Converts V72 abbreviated address records into V53 ones by two routes. CreateCollection and
' MoveCollection go through ConvertItem, which copies fields by hand and forces some refer licence
' values. Both of them skip items whose send mode IsEnableSendMode rejects. MoveCollection does
' not append: it overwrites existing destination items picked by their edit flags. The Convert
' overloads take every item, start from SetDefault(True) and copy through CTransferByReflection.
' All routes map the edit flag last through the V53 common helper.
Namespace V72toV53.Address

    ''' <summary>
    ''' Shared conversion routines only; the class keeps no state between calls.
    ''' </summary>
    Public Class CAbbr

        ' 2.30からデータ構成が変わったアイテム
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) _
                                As DataObjectV53.Device.Address.CAbbrCollection

            ' Each source item that passes IsEnableSendMode becomes a new V53 item, because
            ' ConvertItem creates one when handed Nothing. Rejected items are left out, so the
            ' result can be shorter than sourceList, but relative order is kept.
            Dim dest As New DataObjectV53.Device.Address.CAbbrCollection

            For Each it As DataObjectV72.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(it) Then
                    dest.Add(ConvertItem(it, Nothing))
                End If
            Next

            Return dest

        End Function


        ''' <summary>
        ''' Unity以下の宛先情報の取込みを行いたいが、
        ''' 扱いが難しいSendModeのアドレスは移行しない
        ''' </summary>
        ''' <param name="sourceList">gFA 3.39</param>
        ''' <param name="destList">Unity 3.20</param>
        ''' <param name="intStartIndex">0</param>
        ''' <returns>データ移行した数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection,
                                      ByRef destList As DataObjectV53.Device.Address.CAbbrCollection,
                                      ByVal intStartIndex As Integer) As Integer

            ' Overwrites existing destList items in place and returns how many were written. For
            ' example, take a destList of 5 items with intStartIndex 1, whose flags at indices 1
            ' to 4 are 0, 2, 4, 1; the slots are then indices 2 and 3. Suppose the source has
            ' three enabled items with flags 1, 3, 0. The first goes to index 2, the second to
            ' index 3, the third is dropped, and the result is 2.
            Dim i As Integer
            Dim intChangeMaxCount As Integer
            ' Holds destList indices of the items that may be overwritten, in ascending order; it
            ' stays Nothing when no slot is found.
            Dim arrAddItemNoList() As Integer = Nothing

            '結果（正常）をzeroで初期化
            intChangeMaxCount = 0
            '変換件数カウンタをゼロで初期化
            Dim intConverteCount As Integer = 0

            ' When intStartIndex is at or past destList.Count, nothing is scanned and 0 is
            ' returned.
            With destList

                ' 変換元アイテム数だけループ
                If intStartIndex < .Count Then

                    '================================
                    ' Unity上書き対象アイテム
                    '================================
                    For i = intStartIndex To .Count - 1

                        ' Only destination items whose EditFlag converts to 2 or 4 become
                        ' overwrite slots; items with any other flag are never touched.
                        Select Case CInt(.Item(i).EditFlag)
                            Case 2, 4

                                '上書き対象のアイテム番号を記録する
                                ReDim Preserve arrAddItemNoList(intChangeMaxCount)
                                ' The array grows by one element per slot found, so its length
                                ' always equals intChangeMaxCount.
                                arrAddItemNoList(intChangeMaxCount) = i
                                intChangeMaxCount += 1

                        End Select

                    Next

                    '================================
                    ' gFA変換元アイテム
                    '================================
                    If intChangeMaxCount > 0 Then

                        '上書き対象アイテム数だけループ
                        For Each srcItem As DataObjectV72.Device.Address.CAbbr In sourceList

                            ' Only source items with EditFlag 0, 1 or 3 are candidates, and they
                            ' are taken in collection order.
                            Select Case CInt(srcItem.EditFlag)
                                Case 0, 1, 3
                                    ' 上書き対象のアイテムへコンバートする
                                    If IsEnableSendMode(srcItem) AndAlso intConverteCount < intChangeMaxCount Then
                                        ' The destination item is not Nothing, so ConvertItem
                                        ' fills that existing object instead of creating a new
                                        ' one. Each slot is used once, and conversion stops taking
                                        ' items when intConverteCount reaches intChangeMaxCount.
                                        ConvertItem(srcItem,
                                                    .Item(arrAddItemNoList(intConverteCount)))

                                        intConverteCount += 1
                                    End If

                            End Select

                        Next

                    End If

                End If

            End With

            ' Never exceeds the slot count. It is 0 when there are no slots or no source item
            ' qualifies.
            Return intConverteCount
        End Function

        ''' <summary>
        '''  移行対象外のSendModeの場合はFalseを返す
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean

            ' Send mode values 4, 11 and 12 return False, and every other value returns True.
            ' CreateCollection and MoveCollection skip the items rejected here.
            Select Case CInt(source.WhatIsMySendMode())
                Case 4, 11, 12
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' ”宛先情報(小)設定”以外
        ''' </summary>
        ''' <param name="source">2.30</param>
        ''' <param name="dest">Unity3.20</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr,
                                      ByRef dest As DataObjectV53.Device.Address.CAbbr) _
                                      As DataObjectV53.Device.Address.CAbbr

            ' With Nothing a new V53 item is created and handed back through the ByRef parameter.
            ' Otherwise the existing item is updated in place. Members this method does not assign
            ' keep their earlier values.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If

            With dest
                ' 共通部
                'アドレスDB削除は作成していない
                .AbbrNo = source.AbbrNo        ' #003
                ' Unlike the Convert overload, no SetDefault is called here, so the copy below is
                ' the only initialisation this method performs.
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'refer licence
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                ' The refer licence is always replaced with a new object: only ReferPossibleLevel
                ' comes from the source, while UseReferLicence is fixed at "Level" and
                ' ReferGroupNo at "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信アプリケーション固有部
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' E-mail宛先(Fax Only)の送信許可データも移行する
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

                    .TargetAddressType = source.SendConfiguration.TargetAddressType ' #513
                    With .AddressInfo
                        ' The send mode is copied unchanged; the filtering on send mode happens
                        ' before this method is called.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FTP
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

                        ' SMB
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

                        ' FAX
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SIP_FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' ＩＰアドレスFAX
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

                        ' 対象のアドレスのAbbrNo:    #003
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' 対象のグループのGroupAbbrNo:    #003
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' 2.32から暗号情報は署名証明書と暗号化証明書の2つを持つ 
                        ' 移行データは暗号化証明書の情報となる
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' Each S/MIME setting field is copied on its own instead of sharing the
                        ' source setting object, and SmimeData is carried over next to it.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With            ' .SendConfiguration

                With .FaxConfiguration

                    ' For the network fax part, only Model is copied.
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
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck ' #513
                    End With            ' .FaxCommonMode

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
                    End With            ' .FaxSendMode

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The source resolution values are strings, while the V53
                                ' properties are Boolean, so each one goes through ChengeBoolean.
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

                    End With ' .IfaxMode
                End With            ' .FaxConfiguration

                'フラグ情報の変更　NOTHING　UPDATE　DELETE
                .EditFlag = DataConvertV72.UnityToUnity.V72toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            End With            ' dest


            ' The same object is also visible to the caller through the ByRef dest argument.
            Return dest

        End Function

        ''' <summary>
        ''' An empty string gives False, and any other text goes to CBool. For example, "True" gives
        ''' True, "0" gives False and "1" gives True. Text that CBool cannot read raises an
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' 情報(小)設定をUnity用に変換する
        ''' </summary>
        ''' <param name="sourceList">取り込み元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) _
                                As DataObjectV53.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send mode filter is applied here, so every source item
            ' gets a converted item, in the same order.
            Dim dest As New DataObjectV53.Device.Address.CAbbrCollection

            For Each it As DataObjectV72.Device.Address.CAbbr In sourceList
                dest.Add(Convert(it))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

            ' Starts from SetDefault(True) so that members the transfer does not set keep default
            ' values rather than constructor values.
            Dim dest As New DataObjectV53.Device.Address.CAbbr
            'defaultをセットする
            dest.SetDefault(True)
            ' 共通項目をコピーする
            Dim objDest As Object = dest
            ' The target is passed as Object to match the Transfer signature. EditFlag is assigned
            ' afterwards, so the mapped flag wins over anything the transfer copied.
            CTransferByReflection.Transfer(source, objDest)
            ' 変更フラグをコピー
            dest.EditFlag = DataConvertV72.UnityToUnity.V72toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
