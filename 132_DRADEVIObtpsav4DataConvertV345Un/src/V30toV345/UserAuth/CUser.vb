' Converts user authentication records from the V30 data objects into V345 data objects.
' CreateCollection builds a new V345 collection by sending every source item through ConvertItem
' with no destination. MoveCollection instead writes converted items into existing destination
' entries whose edit flag marks them as free. ConvertItem is the hub: it hands the settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each
' of these helpers creates its target when given Nothing and otherwise fills the one it is given;
' all members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth

Namespace V30toV345.UserAuth
''' <summary>
''' ユーザー認証情報管理クラス
''' </summary>
''' <remarks>ユーザー認証情報を取り纏めるクラス。root</remarks>
Public Class CUser

    ''' <summary>
    ''' 複写(新規生成)処理
    ''' </summary>
    ''' <param name="sourceList">複写元データ</param>
    ''' <returns>複写結果リスト</returns>
    ''' <remarks>入力パラメータに対する複写を行う</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection

        '新規コレクションの生成
        Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection

        ' Every source item is converted whatever its edit flag, unlike MoveCollection, so the
        ' result has one entry per source item in the same order, and an empty source gives an
        ' empty collection.
        For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a fresh V345 item; a
            ' Nothing source item adds a Nothing entry, because ConvertItem returns Nothing for
            ' it.
            retList.Add(ConvertItem(sourceItem, Nothing))
        Next

        '確定
        CreateCollection = retList
    End Function

    ''' <summary>
    ''' コレクション複写（コピー）
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト</param>
    ''' <param name="destList">コピー先リスト</param>
    ''' <param name="intStartIndex">コピー開始位置インデックス</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>
    ''' ・コピー先リストが複写出来ない場合、その手前の番号を返す。<br/>
    ''' ・コピー時は複写元の削除フラグに応じて複写先にコピーするデータを決定する。<br/>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' idxCopy collects the indices of free destination slots in ascending order, and idxCount
        ' is its length. idxDest counts how many of those slots have been filled and becomes the
        ' return value. When intStartIndex is past the last destination index, including when
        ' destList is empty, nothing is copied and 0 is returned.
        Dim idxCopy() As Integer = Nothing          'コピーの必要なアイテムのインデックス
        Dim idxCount As Integer = 0
        Dim idxDest As Integer = 0

        '削除以外をコピーしていく
        If intStartIndex <= destList.Count - 1 Then            'コピー先にコピー可能なアイテムがある
            '-- 新規コピー必要な項目数のカウント(ダミーレコードを除き対象外は以下条件に含まないこと --
            For index As Integer = intStartIndex To destList.Count - 1
                ' Only destination slots whose flag is Modified or Appended from intStartIndex on count as
                ' free. For example, flags Appended, other, Modified from the start give free slots at
                ' offsets 0 and 2.
                Select Case destList.Item(index).EditFlag
                    Case Modified, Appended
                        ' ReDim Preserve grows the array by one element per free slot and keeps
                        ' the indices already stored.
                        ReDim Preserve idxCopy(idxCount)
                        idxCopy(idxCount) = index
                        idxCount = idxCount + 1
                End Select
            Next

            'コビー実行
            If idxCount > 0 Then
                ' Source items are walked in order and paired with free slots in order: the first
                ' qualifying item goes to idxCopy(0), the next to idxCopy(1), and so on, until
                ' either side runs out.
                For Each item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                    ' Only Modified, Appended and Registered source items are copied, and items
                    ' with any other flag use up no slot. For example, source flags Registered,
                    ' other, Appended against free slots 3 and 5 fill slot 3 from the first item
                    ' and slot 5 from the third, so the function returns 2.
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                            'コピー先に空きがなければ終了
                            If idxDest >= idxCount Then Exit For
                            'コピー実行 --------------------------------------------------
                            ConvertItem(item, destList.Item(idxCopy(idxDest)))
                            ' ConvertItem fills the existing destination object in place, so its
                            ' return value is not needed here; unused free slots keep their old
                            ' contents.
                            idxDest = idxDest + 1
                    End Select
                Next
            End If
        End If

        '確定
        MoveCollection = idxDest
    End Function

    ''' <summary>
    ''' アイテム単位複写処理
    ''' </summary>
    ''' <param name="source">複写元データ</param>
    ''' <param name="dest">複写先（編集中）データ(新規時はNothing)</param>
    ''' <returns>複写先（編集中）データ</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo


        ' A Nothing source gives Nothing back and leaves any supplied destination untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        '新規の場合生成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo

        With dest

            ' The auth user setting is always rebuilt as a new object rather than merged into one
            ' already held by dest.
            If source.AuthUserSetting IsNot Nothing Then
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

            End If

            If source.AuthCounter IsNot Nothing Then
                ' A new counter object replaces any counter already on dest; when the source has
                ' no counter, the counter already on dest is left as it was.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    Dim idx As Integer
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    idx = 0
                    ' Each counter list is recreated and then filled entry by entry in source
                    ' order, so the destination lists match the source in length and order. A loop
                    ' ending at Count - 1 runs zero times for an empty list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter, while the other four lists go
                    ' through ConvertTypeCounter.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                    Next

                End With
            End If

            '延長部分【快適性向上】を参照可能ユーザーレベル設定　及び　参照可能ユーザグループ設定のオブジェクト作成
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' ConvertAuthUserSetting does not touch ReferLicence, so the reference-level
                ' switch and level reach the converted setting only through these two assignments.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                ' Twenty group entries numbered "1" through "20", as strings, are added without
                ' reading any group data from the source. They are appended to whatever the list
                ' already holds.
                For i As Integer = 1 To 20

                    Dim objItem As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objItem.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(objItem)

                Next


            End With

            ' The edit flag goes through CCommon.GetEditFlag because the V30 and V345 flags are
            ' separate enum types.
            .EditFlag = v4.DataConvertV345.UnityToUnity.V30toV345.Common.CCommon.GetEditFlag(source.EditFlag)     '編集フラグコピー
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        '確定
        Return dest

    End Function


    ''' <summary>
    ''' 認証ユーザーデータの変換
    ''' </summary>
    ''' <param name="objV30AuthUserSetting">変換元認証ユーザーデータ</param>
    ''' <param name="objV34AuthUserSetting">変換先認証ユーザーデータ</param>
    ''' <returns>変換先認証ユーザーデータ</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef objV34AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting

        ' The parameter is ByRef, so when it is Nothing the caller's variable also receives the
        ' new object, not only the return value.
        If objV34AuthUserSetting Is Nothing Then
            objV34AuthUserSetting = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting()
        End If

        With objV34AuthUserSetting
            ' Scalar fields, including both password fields, are copied as they are, with no
            ' conversion.
            .AuthNo = objV30AuthUserSetting.AuthNo
            .UserType = objV30AuthUserSetting.UserType
            .Address = objV30AuthUserSetting.Address
            .UserName = objV30AuthUserSetting.UserName

            .OverWritePassword = objV30AuthUserSetting.OverWritePassword   'パスワード(新規)

            .Password = objV30AuthUserSetting.Password                   'パスワード(初期値)
            .TargetTrackType = objV30AuthUserSetting.TargetTrackType

            .TrackID = objV30AuthUserSetting.TrackID                     '認証デバイス識別ID
            .TrackName = objV30AuthUserSetting.TrackName                 '認証デバイス名称


            ' The nested settings objects are filled in place rather than replaced, so they must
            ' already exist on the V345 setting; any members not assigned here keep their previous
            ' values.
            With .FunctionLimit
                .IsEnablePrint = objV30AuthUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = objV30AuthUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = objV30AuthUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = objV30AuthUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = objV30AuthUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = objV30AuthUserSetting.FunctionLimit.IsEnableBox


            End With

            ' For total print only the limit and its on/off switch exist, whereas black-and-white
            ' and colour print also carry an IsPrint permission.
            With .TotalPrint
                .Limit = objV30AuthUserSetting.TotalPrint.Limit  'トータルプリント枚数制限
                .IsLimitOn = objV30AuthUserSetting.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = objV30AuthUserSetting.BwPrint.IsLimitOn
                .IsPrint = objV30AuthUserSetting.BwPrint.IsPrint
                .Limit = objV30AuthUserSetting.BwPrint.Limit
            End With
            With .ColorPrint
                .IsLimitOn = objV30AuthUserSetting.ColorPrint.IsLimitOn
                .IsPrint = objV30AuthUserSetting.ColorPrint.IsPrint
                .Limit = objV30AuthUserSetting.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = objV30AuthUserSetting.ColorSend.IsSend
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the two
            ' representations of the box limit stay consistent with the source.
            With .BoxNumberLimit
                .IsLimitOn = objV30AuthUserSetting.BoxNumberLimit.IsLimitOn
                .Limit = objV30AuthUserSetting.BoxNumberLimit.Limit   'ボックス数制限
                .LimitOn = objV30AuthUserSetting.BoxNumberLimit.LimitOn
                .LimitValue = objV30AuthUserSetting.BoxNumberLimit.LimitValue

            End With
        End With

        ' The returned object is the same one the ByRef argument now refers to, whether it was
        ' passed in or created above.
        Return objV34AuthUserSetting
    End Function

    ''' <summary>
    ''' ユーザー認証件数のデータ変換
    ''' </summary>
    ''' <param name="objV30UserTypeCounter">変換元ユーザータイプ別件数データ</param>
    ''' <param name="objV34UserTypeCounter">変換先ユーザータイプ別件数データ</param>
    ''' <returns>変換先ユーザータイプ別件数データ</returns>
    Public Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef objV34UserTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

        ' As with the settings conversion, a Nothing target is created here and also handed back
        ' through the ByRef parameter.
        If objV34UserTypeCounter Is Nothing Then
            objV34UserTypeCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With objV34UserTypeCounter
            ' Only CounterType and Count are copied; any other member of a target that was passed
            ' in keeps its value.
            .CounterType = objV30UserTypeCounter.CounterType
            .Count = objV30UserTypeCounter.Count

        End With

        Return objV34UserTypeCounter
    End Function

    ''' <summary>
    ''' コレクションの変換
    ''' </summary>
    ''' <param name="objV30UserSizeCounter">変換元ユーザーサイズ別件数データ</param>
    ''' <param name="objV34UserSizeCounter">変換先ユーザーサイズ別件数データ</param>
    ''' <returns>変換先ユーザーサイズ別件数データ</returns>
    Public Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef objV34UserSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

        ' A Nothing target is created here and also returned through the ByRef parameter, as in
        ' the other helpers.
        If objV34UserSizeCounter Is Nothing Then
            objV34UserSizeCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With objV34UserSizeCounter
            ' Only SizeCode and Count are carried over from the V30 size counter.
            .SizeCode = objV30UserSizeCounter.SizeCode
            .Count = objV30UserSizeCounter.Count
        End With


        Return objV34UserSizeCounter
    End Function

End Class
End Namespace
