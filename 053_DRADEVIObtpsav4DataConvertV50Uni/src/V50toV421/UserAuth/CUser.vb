' Converts user-authentication records from the V50 data objects into the V421 data objects, field
' by field. CreateCollection builds a new V421 collection with one converted entry per source
' item. MoveCollection instead overwrites existing V421 entries in place, pairing qualifying
' source items with qualifying destination slots in order. Both go through ConvertItem, which
' builds the settings through ConvertAuthUserSetting and the usage counters through
' ConvertTypeCounter and ConvertSizeCounter. The conversion is not a plain copy: some V421
' permission flags are derived from V50 job-authentication values or forced to True, and the
' reference-group list is filled with 20 default entries.
Namespace V50toV421.UserAuth

    ''' <summary>
    ''' Holds only Shared functions and no fields, so callers need no instance and no setup order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' ユーザー認証(基底) オブジェクト生成(コレクション)
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param> 
        ''' <param name="oAppOption"></param>
        ''' <returns>変換先データ</returns>
        ''' <remarks>基底データ(V50)のコレクションから基本データ(V421)のコレクションを生成する</remarks> 
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfoCollection

            ' Order is preserved: the n-th source item becomes the n-th entry, and an empty source
            ' gives an empty collection. Passing Nothing as dest makes ConvertItem allocate a
            ' fresh V421 object for each item.
            Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection
            For Each oItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                ' If a source item is Nothing, ConvertItem returns Nothing and that Nothing is
                ' still added, so the two collections keep the same count.
                destList.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 変換先コレクションに変換元コレクションをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション(基底データ(V50))</param> 
        ''' <param name="destList">変換先コレクション(基本データ(V421))</param> 
        ''' <param name="intStartIndex">変換先コレクション開始インデックス</param>              
        ''' <param name="oAppOption"></param>
        ''' <returns>変換数</returns>  
        ''' <remarks></remarks> 
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' arrayIndex collects the destination positions that may be overwritten. intCount is
            ' how many were found, and intIndex is how many have been filled so far, which is also
            ' the return value.
            Dim arrayIndex() As Integer = Nothing
            Dim intCount As Integer
            intCount = 0
            Dim intIndex As Integer = 0

            '変換元(EDITFLAG=NONE or ADD)のインデックス取得処理
            With destList
                ' Nothing is converted if intStartIndex is beyond the last index of destList.
                ' In that case 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with intStartIndex 0 and dest entries 0, 1, 2 flagged something
                    ' else, Registered and Appended, arrayIndex becomes {1, 2} and intCount 2, and
                    ' entry 0 is left untouched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' 配列領域保持
                                ReDim Preserve arrayIndex(intCount)

                                ' インデックス登録
                                arrayIndex(intCount) = i

                                ' インデックスカウント加算
                                intCount += 1
                            Case Else
                                ' 処理なし
                        End Select
                    Next

                    'ソースコレクションをコピー
                    If intCount > 0 Then
                        ' Qualifying source items fill the collected positions in order. With the
                        ' example above and sources flagged None, Delete, Update, the first goes
                        ' to dest(1), the third to dest(2), and 2 is returned. Once every collected
                        ' position is filled, the remaining source items are not copied.
                        For Each sourceItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                            'ソースデータが下記以外のデータの場合は処理をスキップ
                            Select Case sourceItem.EditFlag
                                ' Source items are accepted if Registered, Appended or Modified.
                                ' This is a wider set than the destination test, which accepts
                                ' only Registered and Appended.
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops when there are more qualifying source items than
                                    ' collected slots, so arrayIndex is never read past its last
                                    ' element.
                                    If intIndex >= intCount Then
                                        Exit For
                                    End If
                                    ' Passing the existing entry makes ConvertItem write into that
                                    ' object instead of allocating, so the collection keeps its
                                    ' objects and the returned reference can be ignored. Its
                                    ' AuthUserSetting, and its AuthCounter when the source has
                                    ' one, are still replaced by new objects.
                                    ConvertItem(sourceItem, .Item(arrayIndex(intIndex)), oAppOption)
                                    intIndex += 1
                                Case Else
                                    ' 処理なし
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' 作成数を設定
            Return intIndex
        End Function

#Region "★★データコピー"
        ''' <summary>
        ''' データコピー(UserInfo)
        ''' </summary>
        ''' <param name="source">変換元(基底データ(V50)</param>
        ''' <param name="dest">変換先(基本データ(V421)</param>    
        ''' <param name="oAppOption"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Always replaces dest.AuthUserSetting with a newly built object, even when an
                ' existing dest is reused. This must run before the card data and reference
                ' settings below, which write into that new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '　NVRAM認証データカード情報
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the authentication method's string form is
                        ' "CardAuth". Otherwise dest.UserAuthData keeps what it already held, and
                        ' CardAuthData stays at the new setting object's default.
                        If CType(source.UserAuthData.DeviceAuthMethod, String) = "CardAuth" Then
                            '認証タイプ
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod

                            '認証データ
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Writes into the setting object just created at the top of
                            ' ConvertItem, so the V50 card data survives even though
                            ' ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData()
                        End If
                    End With
                End If
                Dim intIndex As Integer
                '*****************
                ' 認証使用量情報
                '*****************
                If Not source.AuthCounter Is Nothing Then
                    ' When source has counters, dest gets a fresh counter object, discarding any
                    ' it held. When source.AuthCounter is Nothing, dest's counters are left as
                    ' they were.
                    .AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter

                    'ユーザーカウンタ
                    With .AuthCounter
                        '認証ナンバー
                        .AuthNo = source.AuthCounter.AuthNo

                        'ユーザータイプ
                        .UserType = source.AuthCounter.UserType

                        intIndex = 0
                        'トータル
                        .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt from scratch. An empty source list gives an empty
                        ' dest list, so the four type-counter lists and the size list mirror the
                        ' source one for one.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        'コピー
                        .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        'プリント
                        .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        'スキャン/FAX  
                        .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        'トータルサイズ
                        .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                'V502追加項目設定処理
                'ログインユーザー参照権限レベル情報
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level part of the reference licence comes from the source; the
                    ' group part below is generated.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ログインユーザー参照権限グループ情報
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 groups numbered "1" to "20" as strings, each with its other
                    ' fields at default. Because AuthUserSetting was freshly built above, the list
                    ' grows from that new object's initial contents and does not pile up over
                    ' repeated calls on the same dest.
                    For intIndex = 1 To 20
                        Dim oRefer As New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oRefer.ReferGroupNo = intIndex.ToString
                        'SourceデータにないのでV502追加項目はDefaultのまま
                        .ReferGroupList.Add(oRefer)
                    Next
                End With

                ' The edit flag is mapped between the two versions' enums through
                ' Common.CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'カウンタクリア実行情報
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' When a dest was passed in, this is that same object.
            Return dest

        End Function

        ''' <summary>
        ''' データコピー(AuthUserSetting)
        ''' </summary>
        ''' <param name="source">変換元(基底データ(V50)</param>
        ''' <param name="dest">変換先(基本データ(V421)</param>       
        ''' <param name="oAppOption"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            ' source must not be Nothing, since every field is read without a check. dest is
            ' ByRef, so a caller's variable holding Nothing is set to the new object. ConvertItem
            ' passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷
                With .BwPrint
                    ' IsPrint here is overwritten with True in the job-authentication block below,
                    ' so only IsLimitOn and Limit survive from this copy; the same holds for
                    ' ColorPrint.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    ' Overwritten with True further down, so the V50 value has no effect on the
                    ' result.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    'プリント
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    'スキャン
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    'プリント送信機能
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    'Copy
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    'Fax機能
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    'ボックス機能
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    'アドレス帳手動入力機能
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    'ＵＳＢ機能
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'デバイス認証機能
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'モバイルプリント
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'USB直接印刷
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'Webブラウザ機能
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    'JOB認証
                    With CType(source.FunctionLimit, DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit)
                        ' Each job-authentication value maps to False only when its string form is
                        ' "Off"; any other value becomes True. Example: EnablePrint2 "Off" with a
                        ' copied IsEnablePrint of True ends with IsEnablePrint False.
                        If CType(.EnablePrint2, String) = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If CType(.EnablePrintSend2, String) = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If CType(.EnableCopy2, String) = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If CType(.EnableScan2, String) = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        If CType(.EnableFaxSend2, String) = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'カラー送信・カラー印刷・白黒印刷はTrueとしてV421登録する
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With

                End With

                'ボックス関連(BoxNumberLimit)
                'V20以降
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged, so dest keeps whatever relation the source had between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' データコピー(TypeCounter)
        ''' </summary>
        ''' <param name="source">変換元(基底データ(V50)</param>
        ''' <param name="dest">変換先(基本データ(V421)</param>        
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            ' A dest passed in is overwritten in place. With Nothing, a new counter is created
            ' and, through ByRef, also stored in the caller's variable. ConvertItem always passes
            ' Nothing here.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and count are carried over, so the V421 counter holds the
                ' same numbers as its V50 source.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' データコピー(SizeCounter)
        ''' </summary>
        ''' <param name="source">変換元(基底データ(V50)</param>
        ''' <param name="dest">変換先(基本データ(V421)</param>          
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter: a given dest is reused, otherwise one is
            ' allocated, and source must not be Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count are the only fields transferred.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
