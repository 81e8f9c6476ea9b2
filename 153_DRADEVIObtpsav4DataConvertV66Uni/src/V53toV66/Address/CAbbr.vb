' Converts V53 individual abbreviation entries into V66 entries, either as a new collection or by
' overwriting slots of an existing V66 collection. CreateCollection and MoveCollection both screen
' each source item through IsEnableSendMode and copy the items that pass with ConvertItem.
' ConvertItem maps fields by hand, sets the V66 ReferLicence to level mode, and turns the text
' resolution flags into Booleans through ChengeBoolean. Convert takes a different route: it keeps
' every item and fills it through CTransferByReflection after SetDefault. In every path the
' EditFlag is assigned last, from CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV66.Address

    ''' <summary>
    ''' 個別短縮コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">変換元個別短縮コレクションデータ</param>
        ''' <returns>個別短縮コレクションデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' The result starts empty, so an empty source, or one whose items are all filtered
            ' out, yields an empty collection rather than Nothing.
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList
                ' Items that IsEnableSendMode rejects are dropped, so the result can be shorter
                ' than sourceList and source and result indices need not line up.
                If IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem build a fresh V66 item, which is then
                    ' added to the result.
                    Dim item As DataObjectV66.Device.Address.CAbbr = Nothing

                    destList.Add(ConvertItem(sourceItem, item))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' データ複写処理を行う関数
        ''' </summary>
        ''' <param name="sourceList">変換元の個別短縮コレクションデータ</param>
        ''' <param name="destList">変換先の個別短縮コレクションデータ</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換した件数を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                                    ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                    ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                    ByVal intStartIndex As Integer _
                                    ) As Integer
            ' destIndex walks the V66 slots. counter is used twice: first it counts candidate
            ' slots, then it counts the slots actually overwritten, and that second count is the
            ' value returned.
            Dim destIndex As Integer
            Dim counter As Integer

            'V53にあってV66に無い個別短縮項目を
            'V53にあってV66にある個別短縮項目に差し替える時に使用する
            'index番号の一覧　また、要素数は要素数に差し替え可能な項目が
            'あった数を返す
            Dim sourceIndexList() As Integer = Nothing
            ' sourceIndexList stays Nothing until the scan finds a slot, which is why the second
            ' step runs only when counter is above 0.
            counter = 0

            '///////////////////////////////////////////////
            ' １．V66に「追加項目」があるかを調査する
            '///////////////////////////////////////////////

            With destList
                ' A start index past the last slot skips the scan and leaves counter at 0, so the
                ' call returns 0 without touching destList.
                If intStartIndex <= .Count - 1 Then
                    '============================================================
                    'V53側に上書き可能なデータがあるかを調査する
                    For destIndex = intStartIndex To (.Count - 1)
                        '追加以外の場合は次
                        Select Case .Item(destIndex).EditFlag
                            ' Appended and Modified are the only V66 flags that open a slot for
                            ' overwriting. Their empty Case bodies fall through to the recording
                            ' code after End Select, while any other flag skips the slot.
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        '追加項目である場合
                        ReDim Preserve sourceIndexList(counter)
                        sourceIndexList(counter) = destIndex
                        counter += 1
                    Next
                End If

                ' Without candidate slots nothing from sourceList is copied, even if it holds
                ' eligible items.
                If counter > 0 Then
                    '============================================================
                    ' 2. 上書き処理を実施する
                    'なお、上書きの基準としては新しい番号の小さなものから上書きが行われる
                    ' 例）source:550,600,650
                    ' dest  :600,650
                    ' 上記場合、「550->600」「600->650」と上書きされる必要がある

                    counter = 0
                    ' Source items are taken in collection order and paired one to one with the
                    ' recorded slots in ascending index order, so the first eligible source item
                    ' lands in the lowest slot.
                    For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList

                        Select Case sourceItem.EditFlag
                            ' Only Registered, Deleted and Modified source items are carried over.
                            ' Items with any other V53 flag are skipped without using up a slot.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                                If IsEnableSendMode(sourceItem) Then

                                    'V53で追加された項目を何かしらの理由で削除した場合
                                    '既存データは存在するが、EditFlagは「None」になってしまう
                                    '但し配列の添字には戻り値から取得される値を引き継ぐ必要がある
                                    ' -> 引き継がないと既存データの上書き処理に失敗する
                                    If counter >= sourceIndexList.Length Then Exit For
                                    ' Continuing the example, the first two eligible source items
                                    ' overwrite slots 2 and 4, and a third hits the Length check
                                    ' and ends the loop, so 2 is returned. The slot already holds
                                    ' an object, so ConvertItem fills it, and any property
                                    ' ConvertItem doesn't assign keeps the slot's old value.
                                    ConvertItem(sourceItem, .Item(sourceIndexList(counter)))
                                    counter += 1
                                End If
                        End Select

                    Next
                End If

            End With

            ' The result is at most the number of candidate slots, and it is 0 when no slot was
            ' found or no source item qualified.
            Return counter
        End Function

        ''' <summary>
        ''' SendMode判定(True:対象項目, False:対象外項目)
        ''' </summary>
        ''' <param name="source">変換元個別短縮項目</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

            'SendModeを判定し不要なデータを削除する
            Select Case source.WhatIsMySendMode()
                ' Only the NotRegistered and WebDav send modes reject an item; every other value
                ' passes.
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return False
            End Select

            Return True
        End Function

        ''' <summary>
        ''' 変換処理(個別短縮項目単位)
        ''' </summary>
        ''' <param name="source">変換元個別短縮項目</param>
        ''' <returns>個別短縮項目</returns>
        ''' <remarks>V53.06(0xD26) -> V66.06(0x1176) オプション機能未セット</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr _
                                            , ByRef dest As DataObjectV66.Device.Address.CAbbr _
                                            ) As DataObjectV66.Device.Address.CAbbr

            ' When called with Nothing, as from CreateCollection, a new item is made and handed
            ' back through the ByRef argument as well as returned. When given an existing item,
            ' its values are overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '' ReferLicence ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '旧モデル設定適用
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                ' ReferLicence is always replaced with a new object rather than filled, so earlier
                ' settings on dest are lost. It is set to level-based reference with group "0",
                ' and only the level comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' SendConfiguration
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                With .SendConfiguration
                    ' Unlike ReferLicence, SendConfiguration and the nested objects below are
                    ' written into the instances dest already holds, so those objects must exist
                    ' on dest before this call or the With blocks fail.
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FTPServerMode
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

                        ' SMBServerMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IFaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IP-AddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebdavMode
                        With .WebDavMode
                            ' ConvertItem does no send-mode screening of its own; that happens
                            ' only in CreateCollection and MoveCollection, so a direct caller gets
                            ' WebDav settings copied as well.
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' S/MIME設定
                        With .SmimeSetting
                            .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                            .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                            .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                            .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        End With
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                ' FaxConfiguration
                With .FaxConfiguration
                    ' NetworkFaxMode
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    ' FaxCommonMode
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

                    ' FaxSendMode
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

                    ' IfaxMode
                    With .IfaxMode
                        With .Capability

                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' V53 holds these resolution flags as text while V66 uses
                                ' Booleans. ChengeBoolean maps empty text to False, so "" gives
                                ' False and "True" gives True.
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

                ' EditFlag
                .EditFlag = DataConvertV66.UnityToUnity.V53toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object dest now refers to, so callers may use either the return
            ' value or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' "True" or "False" を Boolean型のパラメータに変換する
        ''' </summary>
        ''' <param name="strParam">変換するパラメータを指定</param>
        ''' <returns>"True" or "Fasle"に応じてBoolean型を返す</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim boolRet As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so a missing value
            ' yields False instead of reaching CBool.
            If strParam = "" Then
                boolRet = False
            Else
                ' CBool accepts "True" and "False" in any letter case and numeric text such as "0"
                ' or "1". Any other text raises InvalidCastException, which this function doesn't
                ' catch.
                boolRet = CBool(strParam)
            End If

            Return boolRet
        End Function

        ''' <summary>
        ''' コレクション単位の変換
        ''' </summary>
        ''' <param name="sourceList">変換元個別短縮項目コレクション</param>
        ''' <returns>個別短縮項目コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
                                       ) As DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source item is converted and kept whatever its send
            ' mode or EditFlag, so the output has the same count and order as the input.
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection

            'コレクション要素分処理する
            For Each sourceItem As DataObjectV53.Device.Address.CAbbr In sourceList
                'コレクションに変換後項目を追加する
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 単要素分の変換
        ''' </summary>
        ''' <param name="source">変換元個別短縮項目要素</param>
        ''' <returns>個別短縮項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr _
                                      ) As DataObjectV66.Device.Address.CAbbr

            Dim dest As New DataObjectV66.Device.Address.CAbbr

            ' SetDefault runs before Transfer so that values copied from source overwrite the
            ' defaults, while properties Transfer leaves alone keep their default.
            dest.SetDefault(True)

            Call CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is set after Transfer so the value mapped by GetEditFlag is the one kept,
            ' whatever Transfer wrote there.
            dest.EditFlag = DataConvertV66.UnityToUnity.V53toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
