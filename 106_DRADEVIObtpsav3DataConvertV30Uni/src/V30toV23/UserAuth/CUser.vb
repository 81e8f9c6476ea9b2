' Converts V30 user records into V23 user records, either as a new list or by overwriting changed
' entries of an existing V23 list. CreateCollection and MoveCollection both pass each record to
' ConvertItem. ConvertItem rebuilds the user setting through ConvertAuthUserSetting and the
' counter lists through ConvertTypeCounter and ConvertSizeCounter. MoveCollection depends on
' ConvertItem filling the destination object it receives, since list entries are updated in place.
' All members are Shared, and nothing is stored between calls.
Imports V30 = DRADEVIO.bt.psa.v3
Imports V20 = DRADEVIO.bt.psa.v2

Namespace V30toV23.UserAuth

    ''' <summary>
    ''' 配置共通クラス
    ''' </summary>
    ''' <remarks>
    ''' [V40 No.40]
    ''' </remarks>
    Public Class CUser

        ''' <summary>
        ''' 利用者情報一覧クラスを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V30.DataObjectV30.Device.UserAuth.CUserInfoCollection) As V20.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' Builds a fresh V23 list with one new converted entry per source entry, kept in
            ' source order. An empty source yields an empty list.
            Dim rtn As New V20.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim target As V30.DataObjectV30.Device.UserAuth.CUserInfo
            For Each target In sourceList
                rtn.Add(CUser.ConvertItem(target, Nothing))
            Next
            Return rtn
        End Function

        ''' <summary>
        ''' 利用者情報を次のリストに上書き
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V30.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As V20.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' Positions in destList that may be overwritten. The array is Nothing until the first
            ' Modified entry is met.
            Dim aryIndexes() As Integer = Nothing
            Dim intEditCount As Integer = 0
            ' Number of slots already written; returned at the end.
            Dim intResultIndex As Integer = 0
            Dim intIndex As Integer


            'Range=0 の場合、DBに存在する配置情報が１件しかない場合
            With destList
                ' Nothing is copied and 0 is returned unless at least one entry lies from
                ' intStartIndex to the end. With Count = 4, a start of 3 scans index 3, while a
                ' start of 4 scans none.
                If intStartIndex <= destList.Count - 1 Then
                    ' Collects only destination entries flagged Modified, scanning from
                    ' intStartIndex to the last entry. Other flags and earlier positions are left
                    ' alone.
                    For intIndex = intStartIndex To destList.Count - 1
                        Select Case destList.Item(intIndex).EditFlag
                            Case V20.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' Grows the array by one while keeping earlier positions. The collected
                        ' positions therefore end up in ascending order.
                        ReDim Preserve aryIndexes(intEditCount)
                        aryIndexes(intEditCount) = intIndex
                        intEditCount = intEditCount + 1
                    Next

                    ' With no Modified slot, the source list is never read and 0 is returned.
                    If intEditCount > 0 Then
                        ' Source entries flagged Appended, Deleted or Modified fill the slots in
                        ' order; entries with other flags are skipped. Example: slots {1, 3} and
                        ' source flags Modified, another flag, Appended, Deleted. The first entry
                        ' goes to 1 and the third goes to 3. The fourth stops the loop because
                        ' both slots are used.
                        For Each targetItem As V30.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                            Select Case targetItem.EditFlag
                                Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                        V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Leaves the loop once every slot is filled, so surplus
                                    ' changed entries are dropped.
                                    If intResultIndex >= intEditCount Then Exit For
                                    ' The existing entry at that slot is overwritten in place; the
                                    ' return value of ConvertItem is not kept.
                                    CUser.ConvertItem(targetItem, .Item(aryIndexes(intResultIndex)))
                                    intResultIndex = intResultIndex + 1

                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns how many destination entries were overwritten, never more than the number of
            ' Modified slots.
            Return intResultIndex

        End Function

        ''' <summary>
        ''' 利用者情報オブジェクトから、利用者情報オブジェクトへの変換 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V30.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As V20.DataObjectV23.Device.UserAuth.CUserInfo) As V20.DataObjectV23.Device.UserAuth.CUserInfo
            Dim intIndex As Integer
            ' A missing source gives Nothing. CreateCollection adds that Nothing to its list as an
            ' entry.
            If source Is Nothing Then Return Nothing
            ' When a destination is supplied, that object itself is filled and returned.
            If dest Is Nothing Then dest = New V20.DataObjectV23.Device.UserAuth.CUserInfo
            With dest
                'V20項目
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                ' With no source counter nothing is done, and a reused destination keeps its
                ' earlier AuthCounter.
                If source.AuthCounter Is Nothing Then
                Else
                    ' A new counter is built each time, so old counts on a reused destination are
                    ' discarded. All five source lists must be set.
                    .AuthCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        '共通項目
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intIndex = 0

                        '総カウント
                        .TotalCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied by index from 0 to Count - 1; an empty source list
                        ' gives an empty destination list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        'COPYカウント
                        .CopyCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        'PRINTカウント
                        .PrintCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        'SCAN_FAXカウント
                        .ScanFaxCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        '用紙カウント
                        .TotalSizeCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The V30 edit flag is translated by Common.CCommon.GetEditFlag before being
                ' stored.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' Copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the supplied destination or the newly created one.
            Return dest
        End Function

        ''' <summary>
        ''' デバイスシークレット情報をコンバートする
        ''' </summary>
        ''' <param name="objV23AuthUserSetting"></param>
        ''' <param name="objV20AuthUserSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal objV23AuthUserSetting As V30.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef objV20AuthUserSetting As V20.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As V20.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' ByRef lets a caller's Nothing variable receive the created object. The calls in this
            ' class pass Nothing directly and rely on the return value.
            If objV20AuthUserSetting Is Nothing Then objV20AuthUserSetting = New V20.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            With objV20AuthUserSetting

                '利用者設定

                .AuthNo = objV23AuthUserSetting.AuthNo
                .UserType = objV23AuthUserSetting.UserType
                .Address = objV23AuthUserSetting.Address
                .UserName = objV23AuthUserSetting.UserName
                ' Both the OverWritePassword flag and the password value are copied unchanged.
                .OverWritePassword = objV23AuthUserSetting.OverWritePassword
                .Password = objV23AuthUserSetting.Password
                ' The target track type, track ID and track name are copied together, each
                ' unchanged.
                .TargetTrackType = objV23AuthUserSetting.TargetTrackType
                .TrackID = objV23AuthUserSetting.TrackID
                'update start[A-003]
                '部門名を設定するように修正。
                .TrackName = objV23AuthUserSetting.TrackName
                'update end

                '機能制限
                With .FunctionLimit
                    ' The six function flags are written into the destination's existing
                    ' FunctionLimit, which is not created here. It must exist, as must the
                    ' source's FunctionLimit.
                    .IsEnablePrint = objV23AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV23AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV23AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV23AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV23AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV23AuthUserSetting.FunctionLimit.IsEnableBox
                End With

                '共通設定
                With .TotalPrint
                    ' TotalPrint, BwPrint and ColorPrint are likewise filled on existing
                    ' sub-objects of both settings. Each carries its limit value and its on/off
                    ' switch; BwPrint and ColorPrint also carry IsPrint.
                    .Limit = objV23AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV23AuthUserSetting.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = objV23AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV23AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV23AuthUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = objV23AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV23AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV23AuthUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    ' Only IsSend exists for colour sending.
                    .IsSend = objV23AuthUserSetting.ColorSend.IsSend
                End With

            End With

            Return objV20AuthUserSetting
        End Function

        ''' <summary>
        ''' カウンタ情報をつくる
        ''' </summary>
        ''' <param name="objV23UserTypeCounter"></param>
        ''' <param name="objV20UserTypeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal objV23UserTypeCounter As V30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef objV20UserTypeCounter As V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                               As V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Creates the counter when none is given, then copies CounterType and Count from the
            ' V30 counter, which must not be Nothing.
            If objV20UserTypeCounter Is Nothing Then objV20UserTypeCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            With objV20UserTypeCounter
                .CounterType = objV23UserTypeCounter.CounterType
                .Count = objV23UserTypeCounter.Count
            End With

            Return objV20UserTypeCounter

        End Function

        ''' <summary>
        ''' Sizeカウンタ情報をつくる
        ''' </summary>
        ''' <param name="objV23UserSizeCounter"></param>
        ''' <param name="objV20UserSizeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal objV23UserSizeCounter As V30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef objV20UserSizeCounter As V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                               As V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern for size counters: it creates the destination when it is missing, then
            ' copies SizeCode and Count.
            If objV20UserSizeCounter Is Nothing Then objV20UserSizeCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            With objV20UserSizeCounter
                .SizeCode = objV23UserSizeCounter.SizeCode
                .Count = objV23UserSizeCounter.Count
            End With

            Return objV20UserSizeCounter

        End Function

    End Class

End Namespace
