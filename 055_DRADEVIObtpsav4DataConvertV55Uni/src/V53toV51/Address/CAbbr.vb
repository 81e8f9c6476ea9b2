' Converts address book abbreviation entries from V53 data objects to V51 data objects, either as
' new collections or by overwriting slots in an existing V51 collection. CreateCollection and
' MoveCollection filter entries by send mode through IsEnableSendMode and copy each surviving
' entry field by field with ConvertItem. The two Convert overloads instead convert every entry
' through CTransferByReflection after applying V51 defaults. Every path finishes by mapping the
' edit flag with CCommon.GetEditFlag. MoveCollection also filters both sides by edit flag and
' pairs them by position, so its result depends on the order of both collections.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV51.Common

Namespace V53toV51.Address

    ''' <summary>
    ''' アドレス帳情報 クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' アブレビエーション情報(新コレクション)を生成します
        ''' </summary>
        ''' <param name="sourceList">変換もとコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            '戻り値用インスタンス
            Dim resultList As New DataObjectV51.Device.Address.CAbbrCollection
            '変換処理
            Dim sourceItem As DataObjectV53.Device.Address.CAbbr
            ' Entries whose send mode IsEnableSendMode rejects are left out, so the result can be
            ' shorter than sourceList; an empty source gives an empty collection.
            For Each sourceItem In sourceList
                If Not IsEnableSendMode(sourceItem) Then
                    Continue For
                End If
                ' Nothing is passed as dest, so ConvertItem builds a new V51 item for each kept
                ' entry and returns it to be added.
                resultList.Add(ConvertItem(sourceItem, Nothing))
            Next
            'コレクションを返す
            Return resultList
        End Function


        ''' <summary>
        ''' アブレビエーション情報(新コレクション)に変換し、既存コレクションに上書き転写します
        ''' </summary>
        ''' <param name="sourceList">旧コレクション(元)</param>
        ''' <param name="destList">新コレクション(先)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>上書きした数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                ByRef destList As DataObjectV51.Device.Address.CAbbrCollection, _
                                ByVal intStartIndex As Integer) As Integer
            Dim i As Integer    '汎用カウンタ
            Dim intCount As Integer     '変換対象項目数
            ' Grows by one element per qualifying slot through ReDim Preserve; it stays Nothing
            ' when no slot qualifies, and the intCount check below keeps it from being read in
            ' that case.
            Dim arDestIndex() As Integer = Nothing '変換先のインデックスを格納する可変数配列

            '初期化
            intCount = 0
            ' Counts the source entries actually written; it is also the next position in
            ' arDestIndex and the return value.
            Dim intSourceCount As Integer = 0 '旧デバイスでサポートしているデータ分の数

            'intStartIndex以降の分をNEWItemコレクションから抽出する
            With destList
                ' The slot scan only runs when intStartIndex is below Count. Otherwise nothing
                ' is overwritten and 0 is returned; for example, Count = 5 and intStartIndex = 5
                ' gives 0.
                If intStartIndex < .Count Then
                    ' Only destination items flagged Appended or Modified become overwrite slots.
                    ' For example, with Count = 6, intStartIndex = 2 and flags Appended,
                    ' Registered, Modified, Deleted at indexes 2 to 5, arDestIndex becomes {2, 4}
                    ' and intCount is 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended     '新規登録データ 
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve arDestIndex(intCount)
                        arDestIndex(intCount) = i
                        intCount += 1
                    Next i

                    '抽出データがあった時のみ以下の処理をする
                    If 0 < intCount Then
                        ' Source entries are paired with slots by position: the nth qualifying
                        ' source entry overwrites the item at arDestIndex(n). Qualifying source
                        ' entries beyond intCount are not converted.
                        For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList
                            '新規・削除・不変項目のみコンバート
                            Select Case sourceItem.EditFlag
                                ' Source entries flagged Appended, Deleted or Registered are
                                ' eligible; any other flag is skipped before the send mode check
                                ' is made.
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended     '新規登録データ 
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted     '削除データ     
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered     '不変データ     
                                Case Else
                                    Continue For
                            End Select
                            If Not IsEnableSendMode(sourceItem) Then
                                Continue For
                            End If
                            ' Stops once every slot is filled; in the earlier example a third
                            ' qualifying source entry finds intSourceCount = 2 and ends the loop,
                            ' so the method returns 2.
                            If intSourceCount >= intCount Then Exit For
                            ' The existing V51 item at that slot is passed in, so ConvertItem
                            ' overwrites it in place instead of creating a new item.
                            ConvertItem(sourceItem, .Item(arDestIndex(intSourceCount)))
                            intSourceCount += 1
                        Next sourceItem
                    End If
                End If
            End With
            ' Number of destination items overwritten: at most the number of slots found, and 0
            ' when intStartIndex is not below Count or when no slot or no source entry qualifies.
            Return intSourceCount
        End Function

        ''' <summary>
        ''' 送信モードから送信可否を設定
        ''' </summary>
        ''' <param name="source">変換する情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

            ' The decision rests on the V53 entry's WhatIsMySendMode alone; no other field is
            ' examined.
            Select Case source.WhatIsMySendMode

                ' Entries in the NotRegistered or GroupAbbr send mode are excluded from both
                ' CreateCollection and MoveCollection.
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.GroupAbbr

                    '対象外なモードは処理をスキップ
                    Return False
                ' Any other send mode value lets the entry be converted.
                Case Else
                    Return True
            End Select
        End Function

        '''<summary>
        ''' アブレビエーション情報(新クラス)に変換し、既存アイテムに上書き転写します
        ''' </summary>
        ''' <param name="source">旧アイテム(元)</param>
        ''' <param name="dest">新アイテム(先)</param>
        ''' <returns>上書きしたアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                    ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr

            ' CreateCollection passes Nothing to get a new item and MoveCollection passes an
            ' existing one to overwrite; the code below writes into dest's nested objects and
            ' expects them to exist, since only ReferLicence is created here.
            If dest Is Nothing Then dest = New DataObjectV51.Device.Address.CAbbr()
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced rather than carried over: UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '送信設定
                With .SendConfiguration
                    ' Fields not assigned in this block keep whatever value dest already had,
                    ' which matters when MoveCollection overwrites an existing item.
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知要
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    'E-mail情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '送信先種類
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '送信先情報
                    With .AddressInfo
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
                        ' The address info's own AbbrNo and GroupAbbrNo are taken separately from
                        ' the entry-level AbbrNo set above.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'ファクス設定 
                With .FaxConfiguration
                    ' Only the Model of NetworkFaxMode is carried over from the source.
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
                                ' The V53 resolution values are passed as strings to
                                ' ChengeBoolean, so an empty value becomes False instead of
                                ' failing.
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

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            '終了処理
            Return dest

        End Function

        ''' <summary>
        ''' 文字列をBoolean値に変換します(空文字はFalse)
        ''' </summary>
        ''' <param name="strParam">変換する値</param>
        ''' <returns>True/false</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' 補正
            If strParam = "" Then
                ' An empty string gives False without reaching CBool, which would throw
                ' InvalidCastException on it.
                Return False
            Else
                ' Text that CBool cannot read as a Boolean, such as a word other than True or
                ' False, raises InvalidCastException to the caller.
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' アブレビエーション情報(新コレクション)に変換します
        ''' </summary>
        ''' <param name="sourceList">変換もとコレクション</param>  
        ''' <returns>変換先(_sourceItem.NewItem)コレクション</returns>
        ''' <remarks></remarks>    
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            '戻り値用インスタンス
            Dim resultList As New DataObjectV51.Device.Address.CAbbrCollection
            '変換処理
            Dim sourceItem As DataObjectV53.Device.Address.CAbbr
            ' Unlike CreateCollection, no entry is filtered by send mode or edit flag; every
            ' source entry yields one V51 entry in the same order.
            For Each sourceItem In sourceList
                ' Resolves to the single-item Convert overload below, not to ConvertItem.
                resultList.Add(Convert(sourceItem))
            Next
            'コレクションを返す
            Return resultList
        End Function

        ''' <summary>
        ''' アブレビエーション情報(新アイテム)に変換します
        ''' </summary>
        ''' <param name="source">変換もとアイテム</param>  
        ''' <returns>変換先(.NewItem)アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            'インスタンス生成
            Dim dest As New DataObjectV51.Device.Address.CAbbr()

            'デフォルト値設定
            dest.SetDefault(True)

            'プロパティ転写
            Dim destObject As Object = dest
            ' Defaults are set before the reflection transfer so properties the transfer does not
            ' fill keep their V51 default; EditFlag is set afterwards so the mapped value replaces
            ' whatever the transfer wrote.
            CTransferByReflection.Transfer(source, destObject)

            '編集フラグ変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'オブジェクトを返す
            Return dest
        End Function


    End Class

End Namespace
