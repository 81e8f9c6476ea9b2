Option Strict On

Namespace v5211toV31.UserAuth
	''' <summary>
    ''' ユーザー認証データ群の変換のためのクラス定義
	''' </summary>
	''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ユーザー認証データ群クラスの変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
         As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            ' 出力宛先変数
            Dim destList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection = New v3.DataObjectV31.Device.UserAuth.CUserInfoCollection
            ' 変数
            For Each sourceItem As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                ' 変換処理の呼び出し
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            ' Each call to ConvertItem passes Nothing as dest, so every item gets a freshly
            ' created v3 object. A Nothing source item makes ConvertItem return Nothing, and that
            ' Nothing is added to the list as is.
            Return destList

        End Function

        ''' <summary>
        ''' ユーザー認証データ群クラスの変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
         ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
         ByVal intStartIndex As Integer, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' 変数宣言
            Dim destIndex As Integer
            ' Stays Nothing until the first matching entry is found. It then grows by exactly one
            ' slot per match through ReDim Preserve, so updateCount always equals its length.
            Dim updateIndexList As Integer() = Nothing
            ' Number of destination slots found eligible for overwriting, counted from
            ' intStartIndex onward.
            Dim updateCount As Integer = 0
            ' Number of slots actually overwritten so far; it also serves as the next position in
            ' updateIndexList.
            Dim copyCount As Integer = 0

            ' 開始インデックスの調整
            If intStartIndex <= destList.Count - 1 Then
                ' 変更対象インデックスリストの取得
                For destIndex = intStartIndex To destList.Count - 1
                    ' Only entries flagged Appended or Modified become targets. Entries with any
                    ' other flag are never touched by this method.
                    Select Case destList(destIndex).EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 変更対象リストに追加
                            ReDim Preserve updateIndexList(updateCount)
                            ' Example: destList has 5 entries, intStartIndex is 1, and entries 1
                            ' to 4 carry Modified, Registered, Appended and Modified. The result
                            ' is updateIndexList = {1, 3, 4} and updateCount = 3.
                            updateIndexList(updateCount) = destIndex
                            ' カウントアップ
                            updateCount += 1
                        ' Entries with other flags are skipped and do not take up a slot in
                        ' updateIndexList.
                        Case Else
                    End Select
                Next
                ' 一括変換可否判定
                If updateCount > 0 Then
                    ' Source items are consumed in collection order, so the Nth qualifying source
                    ' item lands on the Nth target index.
                    For Each sourceItem As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Only Registered, Appended or Modified source items are used; any
                            ' other source item is skipped without using up a target. ConvertItem
                            ' then fills the existing destination object in place, so its return
                            ' value is not needed here.
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every target slot is filled, the remaining source items are
                                ' ignored. If the source runs out first, the remaining targets
                                ' keep their previous contents.
                                If copyCount >= updateCount Then Exit For
                                ' 変換処理の呼び出し
                                ConvertItem(sourceItem, destList(updateIndexList(copyCount)), oAppOption)
                                ' カウントアップ
                                copyCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' Returns how many destination entries were overwritten. The result is 0 when
            ' intStartIndex is past the last entry or when no entry is flagged Appended or
            ' Modified.
            Return copyCount

        End Function

        ''' <summary>
        ''' ユーザー認証データクラスの変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV31.Device.UserAuth.CUserInfo

            ' 変換元がない場合は処理終了
            If source Is Nothing Then
                ' A Nothing source leaves any supplied dest untouched and returns Nothing instead
                ' of dest.
                Return Nothing
            End If

            ' 出力宛先が初期化されていない場合、初期化処理を実行
            If dest Is Nothing Then
                ' When dest is supplied, as MoveCollection does, any field the code below does not
                ' assign keeps its previous value.
                dest = New v3.DataObjectV31.Device.UserAuth.CUserInfo
            End If
            ' 変数宣言
            Dim i As Integer
            ' One variable is reused to build each of the default access-group entries added
            ' further down.
            Dim ret As v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
            ' AuthUserSetting is always replaced with a new object, because Nothing is passed as
            ' its dest. source.AuthUserSetting must not be Nothing, since ConvertAuthUserSetting
            ' reads it without checking.
            With dest


                ' 認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' カードパラメータ
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object already held by dest and does not create
                    ' one here.
                    With .UserAuthData
                        ' 設定する場合
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            ' Card data is copied only for card authentication with a Felica or
                            ' Mifare card. Any other method or card type leaves dest's
                            ' UserAuthData exactly as it was.
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType

                            End Select
                        End If
                    End With
                End If
                ' カウンタ情報
                If Not source.AuthCounter Is Nothing Then
                    ' 追加
                    .AuthCounter = New v3.DataObjectV31.Device.UserAuth.Parameter.CAuthCounter
                    ' A new counter object replaces whatever dest held. When the source has no
                    ' AuthCounter, dest's existing AuthCounter, group settings and level settings
                    ' are left unchanged.
                    With .AuthCounter
                        ' 認証番号
                        .AuthNo = source.AuthCounter.AuthNo
                        ' ユーザータイプ
                        .UserType = source.AuthCounter.UserType
                        ' トータルカウンタ
                        i = 0
                        ' Each counter list is created anew, so the converted counts replace any
                        ' old entries instead of being appended to them. Each source list must not
                        ' be Nothing.
                        .TotalCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Passing Nothing makes ConvertTypeCounter allocate a new counter for
                            ' each entry, and the source order is kept.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        ' コピーカウンタ
                        .CopyCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        ' 印刷カウンタ
                        .PrintCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        ' スキャン/FAXカウンタ
                        .ScanFaxCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' サイズ別カウンタ
                        .TotalSizeCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters follow the same pattern as the type counters, using
                            ' ConvertSizeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                    ' アクセスレベル利用設定入力
                    .AuthUserSetting.ReferLicence.ReferLevelSetting.SetDefault()
                    ' アクセスグループ利用設定リスト入力
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' EFIでは利用していないため、デフォルトで作成
                        For gc As Integer = 1 To 20
                            ' Adds 20 groups numbered 1 to 20 to the existing ReferGroupList
                            ' without clearing it first. These defaults are applied only when the
                            ' source has an AuthCounter.
                            ret = New v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            ' gc.ToString produces the text "1" through "20" for the group
                            ' numbers.
                            ret.ReferGroupNo = gc.ToString
                            .ReferGroupList.Add(ret)
                        Next
                    End With
                End If

                ' 編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' カウンタクリア実行有無
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the same instance that was passed in whenever dest was not Nothing.
            Return dest
        End Function


#Region "AuthUserSetting"
        ''' <summary>
        ''' 認証ユーザー設定の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting _
         (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting _
         , ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting _
         , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
         As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            ' 変換後オブジェクトの初期化
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable also receives the new object.
                ' ConvertItem passes a literal Nothing, so only the return value reaches it.
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            ' source, source.ColorSend and source.FunctionLimit must all be non-Nothing. dest's
            ' ColorSend, FunctionLimit, ColorPrint and BwPrint objects are written to without
            ' being created here.
            With dest
                ' 認証番号
                .AuthNo = source.AuthNo
                ' ユーザータイプ
                .UserType = source.UserType
                ' アドレス
                .Address = source.Address
                ' ユーザー名
                .UserName = source.UserName
                ' パスワード上書き有無
                .OverWritePassword = source.OverWritePassword
                ' パスワード
                .Password = source.Password
                ' 対象トラックID
                .TargetTrackType = source.TargetTrackType
                ' トラックID
                .TrackID = source.TrackID
                ' トラック名
                .TrackName = source.TrackName

                ' カラー送信設定
                With .ColorSend
                    ' This copied value is overwritten with True further down, so the source's
                    ' ColorSend setting has no lasting effect.
                    .IsSend = source.ColorSend.IsSend

                End With

                ' 機能制限設定（印刷）
                With .FunctionLimit
                    ' 印刷パラメータ
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    ' スキャンパラメータ
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    ' プリントセンドパラメータ
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    ' コピーパラメータ
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    ' FAXパラメータ
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    ' Ver5.2.1.1 → Ver3.1.x
                    With source.FunctionLimit
                        ' EnablePrint
                        If .EnablePrint2 = "BlackOnly" Then
                            ' The block here overwrites the print, scan, copy and fax booleans
                            ' copied above; only IsEnablePrintSend keeps the source's boolean.
                            ' "BlackOnly" takes its result from the application option. For
                            ' example, EnablePrint2 = "BlackOnly" with the option False gives
                            ' IsEnablePrint = False. oAppOption is read only on this branch, so it
                            ' may be Nothing as long as no field says "BlackOnly".
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If

                        ' "All" always enables the function. Any value other than "BlackOnly" or
                        ' "All" disables it.
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        ' EnableCopy
                        If .EnableCopy2 = "BlackOnly" Then
                            ' Copy follows the same three-way mapping as print: "BlackOnly"
                            ' follows the option, "All" gives True and anything else gives False.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If

                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        ' EnableScan
                        If .EnableScan2 = "BlackOnly" Then
                            ' Scan uses the same three-way mapping, again driven by the same
                            ' option for "BlackOnly".
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If

                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        ' EnableFaxSend
                        If .EnableFaxSend2 = "BlackOnly" Then
                            ' Fax send uses the same three-way mapping as the other functions.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If

                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                        ' その他に関しては既定値設定
                        dest.ColorSend.IsSend = True
                        ' These three flags are forced to True whatever the source holds.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    End With

                End With

            End With

            ' Returns the same object that was assigned into the ByRef dest.
            Return dest

        End Function
#End Region

#Region "Counter"
        ''' <summary>
        ''' タイプ別カウンタの変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            ' 変換後オブジェクトの初期化
            If dest Is Nothing Then
                ' Only the counter type and the count are carried over, and source must not be
                ' Nothing.
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' カウントタイプ
                .CounterType = source.CounterType
                ' カウント
                .Count = source.Count
            End With

            ' Returns the supplied dest when one was given, otherwise the newly created counter.
            Return dest
        End Function

        ''' <summary>
        ''' サイズ別カウンタの変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            ' 変換後オブジェクトの初期化
            If dest Is Nothing Then
                ' Mirrors ConvertTypeCounter, but keyed by paper size code instead of counter
                ' type.
                dest = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' 用紙サイズ
                .SizeCode = source.SizeCode
                ' カウント
                .Count = source.Count

            End With
            ' Returns the supplied dest when one was given, otherwise the newly created size
            ' counter.
            Return dest

        End Function

#End Region


    End Class

End Namespace
