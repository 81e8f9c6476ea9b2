' Converts user-authentication data from the V20 data objects into the V23 ones, either by
' building a new collection or by refilling entries of an existing one. CreateCollection builds a
' fresh V23 collection with one converted entry per V20 entry. MoveCollection writes qualifying
' V20 users into existing V23 entries whose edit flag is Appended or Deleted. Both go through
' ConvertItem, which copies the user setting through ConvertAuthUserSetting and rebuilds the five
' counter lists through ConvertTypeCounter and ConvertSizeCounter. Each converter fills the V23
' object it is given, or creates one when given Nothing, and returns it.
Imports KMToUnity = DRADEVIO.bt.psa.v2.DataObject
Imports UnityToKM = DRADEVIO.bt.psa.v2.DataObjectV23
#Region "V20->V23"
Namespace V20toV23.UserAuth

    '/***************************************************************************/
    '/*                                                                         */
    '/*                         CUser                 　　　                    */
    '/***************************************************************************/
    Public Class CUser

#Region "CreateCollection"
        '/*************************************************************************/
        '/*    メソッド名   ：CreateCollection                                    */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：コレクション作成処理                                */
        '/*-----------------------------------------------------------------------*/
        '/*    返値         ：List(Of Objv23)データオブジェクトコレクション       */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function CreateCollection(ByVal objV20UserCollection As KMToUnity.Device.UserAuth.CUserInfoCollection) _
            As UnityToKM.Device.UserAuth.CUserInfoCollection

            ' A new, empty V23 collection is created on each call, and the source collection is
            ' only read.
            Dim objV23UserCollection As New UnityToKM.Device.UserAuth.CUserInfoCollection()

            ''v20-->v23情報設定
            For Each objV20User As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo In objV20UserCollection
                ' Passing Nothing as the target makes ConvertItem allocate a new V23 user, so no
                ' entry is shared with another collection. A Nothing source entry makes
                ' ConvertItem return Nothing, and that value is what gets passed to Add. Entries
                ' keep the source order.
                objV23UserCollection.Add(ConvertItem(objV20User, Nothing))
            Next

            ' An empty source gives an empty collection.
            Return objV23UserCollection

        End Function
#End Region

#Region "MoveCollection"
        '/*************************************************************************/
        '/*    メソッド名   ：MoveCollection                                      */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：コレクション移動処理                                */
        '/*-----------------------------------------------------------------------*/
        '/*    返値         ：V20からV23へのコレクション移動が行われた件数       */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function MoveCollection(ByVal objV20UserCollection As KMToUnity.Device.UserAuth.CUserInfoCollection, _
                                              ByRef objV23UserCollection As UnityToKM.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Walks the V23 indexes from intStartIndex to the last entry.
            Dim i As Integer
            ' Number of slots found, which is also the element count of intAddedDst.
            Dim intMoveCount As Integer = 0
            ' Number of V20 users written so far; it is both the index of the next slot to use and
            ' the return value.
            Dim intDstCount As Integer = 0
            ' Holds the V23 indexes of the slots in ascending order. It stays Nothing when no slot
            ' is found, and the move phase is then skipped because intMoveCount is 0.
            Dim intAddedDst() As Integer = Nothing

            ' The scan only runs when intStartIndex is at most Count - 1. For example, with 5
            ' entries a start of 3 scans indexes 3 and 4, while a start of 4 scans index 4 only.
            With objV23UserCollection
                ''開始位置がリスト内にあり、リストの空きがある場合
                If intStartIndex <= .Count - 1 Then
                    ''V20で変更されたデータについて、V23データの空きを捜す
                    For i = intStartIndex To .Count - 1
                        ' Only the V23 entry's own EditFlag decides whether its index becomes a
                        ' slot; entries with any other flag are not touched.
                        Select Case objV23UserCollection(i).EditFlag
                            Case UnityToKM.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                UnityToKM.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ''追加データの場合

                                ''追加された場合、追加された位置を保存する
                                ReDim Preserve intAddedDst(intMoveCount)
                                ' ReDim Preserve above grows the array to intMoveCount + 1
                                ' elements, so this write lands in the new last element. Example:
                                ' with start 1 and qualifying flags at indexes 1 and 3 only,
                                ' intAddedDst becomes {1, 3} and intMoveCount becomes 2.
                                intAddedDst(intMoveCount) = i
                                intMoveCount = intMoveCount + 1
                            Case Else

                        End Select
                    Next

                    ''追加されたデータを移動する
                    If intMoveCount > 0 Then
                        ' Qualifying V20 users fill the saved slots in order, the first one into
                        ' intAddedDst(0). If more V20 users are ADD, DEL or
                        ' CONTROLLED_DATA_SYNCHRO than slots were found, the ones left over once
                        ' every slot is filled are not moved.
                        For Each objV20User As KMToUnity.Device.UserAuth.CUserInfo In objV20UserCollection
                            ' The V20 user's EditFlag decides whether it is moved, and Registered
                            ' counts here as well as Appended and Deleted. Users with other flags
                            ' are skipped and use no slot.
                            Select Case objV20User.EditFlag
                                Case DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ''追加もしくは制御データ同期データである場合

                                    ''データ移動
                                    If intDstCount >= intMoveCount Then Exit For
                                    ' Passing the existing V23 item makes ConvertItem overwrite it
                                    ' in place instead of creating a new one, so the collection
                                    ' itself is never reassigned even though it is passed ByRef.
                                    ' Fields whose V20 source is Nothing, such as AuthUserSetting
                                    ' or AuthCounter, keep the slot's previous value. Continuing
                                    ' the example with three qualifying V20 users: the first goes
                                    ' to index 1, the second to index 3, and the third reaches the
                                    ' Exit For, so 2 is returned.
                                    ConvertItem(objV20User, .Item(intAddedDst(intDstCount)))

                                    ''移動した件数分インクリメント
                                    intDstCount = intDstCount + 1

                                Case Else

                            End Select
                        Next

                    End If

                End If

            End With

            ''処理件数を返す
            Return intDstCount

        End Function
#End Region

#Region "ConvertItem"
        '/*************************************************************************/
        '/*    メソッド名   ：ConvertItem                                         */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：ユーザ情報コレクションデータ設定                    */
        '/*-----------------------------------------------------------------------*/
        '/*    返値         ：V23ユーザ情報データ                                 */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function ConvertItem(ByVal objV20User As KMToUnity.Device.UserAuth.CUserInfo, _
                                           ByVal objV23User As UnityToKM.Device.UserAuth.CUserInfo) As UnityToKM.Device.UserAuth.CUserInfo

            ''データが設定されていない場合
            If objV20User Is Nothing Then
                ' A Nothing source returns Nothing without touching or creating a target, even
                ' when a target was passed in.
                Return Nothing
            End If

            ''設定領域が設定されていない場合
            If objV23User Is Nothing Then
                ' objV23User is ByVal, so only the local parameter receives the new object;
                ' callers get it through the return value.
                objV23User = New UnityToKM.Device.UserAuth.CUserInfo()
            End If

            ' Every assignment below writes into objV23User, which may be a reused entry from
            ' MoveCollection. AuthUserSetting is replaced by a newly built object, because
            ' ConvertAuthUserSetting is given Nothing, rather than being updated in place.
            ' EditFlag is mapped through GetEditFlag rather than copied directly.
            With objV23User
                ''コピー元にデータがある場合か
                If (Not (objV20User.AuthUserSetting Is Nothing)) Then
                    ''ユーザ設定情報
                    .AuthUserSetting = ConvertAuthUserSetting(objV20User.AuthUserSetting, Nothing)
                End If

                ''コピー元にデータがある場合か
                If (Not (objV20User.AuthCounter Is Nothing)) Then
                    ''認証装置カウンタ情報
                    .AuthCounter = New UnityToKM.Device.UserAuth.Parameter.CAuthCounter()
                    ' The inner With refers to the counter object created just above, so nothing
                    ' from a previous AuthCounter on a reused target survives.
                    With .AuthCounter
                        ' AuthNo and UserType are copied unchanged, with no mapping between
                        ' versions.
                        .AuthNo = objV20User.AuthCounter.AuthNo
                        .UserType = objV20User.AuthCounter.UserType

                        ''装置カウンタ
                        Dim i As Integer = 0
                        ' Each list is a new collection. The source list's Count is read directly,
                        ' so that list must not be Nothing. An empty source list leaves the new
                        ' list empty, because the loop then runs from 0 to -1.
                        .TotalCounterList = New UnityToKM.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To objV20User.AuthCounter.TotalCounterList.Count - 1
                            ' Each counter is converted into a new V23 object, keeping its source
                            ' position in the list.
                            .TotalCounterList.Add(ConvertTypeCounter(objV20User.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ''コピーカウンタ
                        .CopyCounterList = New UnityToKM.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To objV20User.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(objV20User.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ''プリントカウンタ
                        .PrintCounterList = New UnityToKM.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To objV20User.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(objV20User.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ''ファクス送信カウンタ
                        .ScanFaxCounterList = New UnityToKM.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To objV20User.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(objV20User.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ''サイズカウンタ総転送枚数
                        .TotalSizeCounterList = New UnityToKM.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use a different collection type and ConvertSizeCounter,
                        ' but the same index-by-index copy as the type-counter lists.
                        For i = 0 To objV20User.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(objV20User.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ''データ操作フラグコピー
                .EditFlag = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common.CCommon.GetEditFlag(objV20User.EditFlag)        'データ操作モード

                ''カウンタ消去実行フラグ
                .IsExecuteCounterClear = objV20User.IsExecuteCounterClear

            End With

            ''設定領域の返却
            Return objV23User

        End Function
#End Region

#Region "ConvertAuthUserSetting"
        '/*************************************************************************/
        '/*    メソッド名   ：ConvertAuthUserSetting                              */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：認証ユーザ設定クラス設定処理                        */
        '/*-----------------------------------------------------------------------*/
        '/*    返値         ：認証ユーザ設定クラス設定後データ                    */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function ConvertAuthUserSetting(ByVal objV20AuthUserSetting As KMToUnity.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef objV23AuthUserSetting As UnityToKM.Device.UserAuth.Parameter.CAuthUserSetting) As UnityToKM.Device.UserAuth.Parameter.CAuthUserSetting

            ''設定領域が設定されていない場合
            If objV23AuthUserSetting Is Nothing Then
                ' Because the parameter is ByRef, a caller passing a variable that holds Nothing
                ' gets this new object written back into that variable as well as returned.
                ' ConvertItem passes Nothing directly, so it receives the object only through the
                ' return value.
                objV23AuthUserSetting = New UnityToKM.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' objV20AuthUserSetting is read without a Nothing check; ConvertItem calls this method
            ' only when the V20 user has a setting.
            With objV23AuthUserSetting

                ' The scalar fields are copied one for one, without conversion.
                .AuthNo = objV20AuthUserSetting.AuthNo                          'アカウントID
                .UserType = objV20AuthUserSetting.UserType                      'ユーザータイプ
                .Address = objV20AuthUserSetting.Address                        'アドレス   
                .UserName = objV20AuthUserSetting.UserName                      'ユーザー名  
                .OverWritePassword = objV20AuthUserSetting.OverWritePassword    '上書きパスワード
                .Password = objV20AuthUserSetting.Password                      'パスワード
                .TargetTrackType = objV20AuthUserSetting.TargetTrackType        '認証対象のトラックタイプ
                .TrackID = objV20AuthUserSetting.TrackID                        '認証対象のトラックID
                .TrackName = objV20AuthUserSetting.TrackName                    '認証対象のトラック名

                ''機能利用上限情報
                With .FunctionLimit

                    ' The nested groups FunctionLimit, TotalPrint, BwPrint, ColorPrint and
                    ' ColorSend are not created here. Their fields are written into the instances
                    ' the target object already holds, and the matching V20 groups are read
                    ' directly.
                    .IsEnablePrint = objV20AuthUserSetting.FunctionLimit.IsEnablePrint       'プリント機能有効設定値
                    .IsEnableScan = objV20AuthUserSetting.FunctionLimit.IsEnableScan         'スキャン機能有効設定値
                    .IsEnablePrintSend = objV20AuthUserSetting.FunctionLimit.IsEnablePrintSend      'プリント機能での本機蓄積データ送信有効設定値
                    .IsEnableCopy = objV20AuthUserSetting.FunctionLimit.IsEnableCopy     'コピー機能有効設定値
                    .IsEnableFaxSend = objV20AuthUserSetting.FunctionLimit.IsEnableFaxSend     'FAX送信機能有効設定値
                    .IsEnableBox = objV20AuthUserSetting.FunctionLimit.IsEnableBox      'ボックス機能有効設定値
                End With

                ''トータル枚数上限情報
                With .TotalPrint
                    ' Limit and IsLimitOn are copied independently, so a limit value is carried
                    ' over even while IsLimitOn is off.
                    .Limit = objV20AuthUserSetting.TotalPrint.Limit                 'トータル枚数上限
                    .IsLimitOn = objV20AuthUserSetting.TotalPrint.IsLimitOn         'トータル枚数上限ON/OFF
                End With

                ''モノクロ印刷上限情報
                With .BwPrint
                    .IsLimitOn = objV20AuthUserSetting.BwPrint.IsLimitOn            'モノクロ印刷上限ON/OFF
                    ' IsPrint is copied separately from IsLimitOn and Limit, so all three keep
                    ' their V20 values in whatever combination they had.
                    .IsPrint = objV20AuthUserSetting.BwPrint.IsPrint                'モノクロプリント枚数印刷可否
                    .Limit = objV20AuthUserSetting.BwPrint.Limit                    'モノクロ印刷上限枚数
                End With

                ''カラー印刷上限情報
                With .ColorPrint
                    .IsLimitOn = objV20AuthUserSetting.ColorPrint.IsLimitOn         'カラー印刷上限ON/OFF
                    .IsPrint = objV20AuthUserSetting.ColorPrint.IsPrint             'カラープリント枚数印刷可否
                    .Limit = objV20AuthUserSetting.ColorPrint.Limit                 'カラー印刷上限枚数
                End With

                ''カラー送信設定情報
                With .ColorSend
                    ' IsSend is the only ColorSend field set here.
                    .IsSend = objV20AuthUserSetting.ColorSend.IsSend                 'カラー送信可否
                End With

            End With

            ''設定領域の返却
            Return objV23AuthUserSetting

        End Function
#End Region

#Region "ConvertTypeCounter"
        '/*************************************************************************/
        '/*    メソッド名   ：ConvertTypeCounter                                  */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：タイプごとカウンタ                                  */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function ConvertTypeCounter(ByVal objV20UserTypeCounter As KMToUnity.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef objV23UserTypeCounter As UnityToKM.Device.UserAuth.Parameter.CTypeCounter) As UnityToKM.Device.UserAuth.Parameter.CTypeCounter
            ''データ設定領域が存在していない場合
            If objV23UserTypeCounter Is Nothing Then
                ' Created only when no target is given. ConvertItem passes Nothing for every list,
                ' so each counter becomes a new object.
                objV23UserTypeCounter = New UnityToKM.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With objV23UserTypeCounter
                ' CounterType and Count are copied unchanged, so a counter keeps the same type and
                ' value in V23.
                .CounterType = objV20UserTypeCounter.CounterType        'カウンタ種別
                .Count = objV20UserTypeCounter.Count                    '件数
            End With

            ''データの返却
            Return objV23UserTypeCounter

        End Function
#End Region

#Region "ConvertSizeCounter"
        '/*************************************************************************/
        '/*    メソッド名   ：ConvertSizeCounter                                  */
        '/*-----------------------------------------------------------------------*/
        '/*    機能         ：サイズごとカウンタ                                  */
        '/*-----------------------------------------------------------------------*/
        '/*    備考         ：                                                    */
        '/*************************************************************************/
        Public Shared Function ConvertSizeCounter(ByVal objV20UserSizeCounter As KMToUnity.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef objV23UserSizeCounter As UnityToKM.Device.UserAuth.Parameter.CSizeCounter) As UnityToKM.Device.UserAuth.Parameter.CSizeCounter
            ''データ設定領域が存在していない場合
            If objV23UserSizeCounter Is Nothing Then
                ' ConvertItem passes Nothing here too, so each size counter becomes a new object.
                objV23UserSizeCounter = New UnityToKM.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With objV23UserSizeCounter
                ' SizeCode and Count are copied unchanged, so each size keeps its count across
                ' versions.
                .SizeCode = objV20UserSizeCounter.SizeCode      'サイズコード
                .Count = objV20UserSizeCounter.Count            '件数
            End With

            ''データの返却
            Return objV23UserSizeCounter

        End Function
#End Region

    End Class

End Namespace
#End Region
