' Converts version 3.0 user-authentication records into version 6.1.2 ones, copying each field by
' hand rather than by reflection. CreateCollection builds a new collection with one converted
' entry per source row. MoveCollection instead overwrites existing destination rows chosen by edit
' flag and returns how many it rewrote. Both go through ConvertItem, which hands the auth user
' setting to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter,
' then fills the reference settings and the edit flag. oAppOption is passed down only so
' ConvertAuthUserSetting can choose colour or black-only for enabled functions.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Namespace V30toV612.UserAuth
    Public Class CUser

#Region " Convert Unity to Ver4"

#Region " Convert　"

        ''' <summary>
        ''' ユーザー情報データ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection

            Dim source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            For Each source In sourceList
                ' Nothing as dest makes ConvertItem allocate a new object. A Nothing source row
                ' still adds an entry, because ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' ユーザー情報データ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Overwrites existing destination rows in place instead of adding new ones.
            ' Destination rows flagged Add or Update from intStartIndex onward are paired in order
            ' with source rows flagged None, Add or Update. Nothing is done unless intStartIndex
            ' is at or below the last index. For example, with 5 rows and a start of 5, the method
            ' returns 0.
            Dim i As Integer
            ' count is the number of destination indexes recorded in intIndex.
            Dim count As Integer
            ' This stays Nothing when no destination row qualifies, and the count > 0 test below
            ' keeps it from being read in that case.
            Dim intIndex() As Integer = Nothing
            count = 0
            ' intUpdateCount is both the next slot of intIndex to use and the value returned.
            Dim intUpdateCount As Integer = 0

            '直近に更新された位置(Index)を取得
            If intStartIndex <= destList.Count - 1 Then
                ' Scans forward from intStartIndex. For example, with a start of 2 and rows 2 to 4
                ' flagged Appended, another flag and Modified, intIndex becomes {2, 4} and count
                ' becomes 2.
                For i = intStartIndex To destList.Count - 1
                    '登録された行はスルー
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' Grows the array by one element per matching row, keeping the indexes already
                    ' stored.
                    ReDim Preserve intIndex(count)
                    intIndex(count) = i
                    count = count + 1
                Next

                '2.0の更新行にて、データ変換
                If count > 0 Then
                    Dim source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
                    ' Pairs the n-th qualifying source row with the n-th recorded index, in order.
                    ' Source rows with other flags are skipped without using up a slot.
                    For Each source In sourceList
                        ' Qualifying source rows beyond the recorded indexes are not moved.
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered,
                                 DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every recorded slot is filled; with count 2, the
                                ' third qualifying source row ends the loop.
                                If intUpdateCount >= count Then Exit For
                                ' ConvertItem writes into the existing destination object in
                                ' place, so its return value is not needed and the row keeps its
                                ' position and identity in destList.
                                ConvertItem(source, destList(intIndex(intUpdateCount)), oAppOption)
                                intUpdateCount = intUpdateCount + 1
                        End Select
                    Next
                End If
            End If

            ' This is also 0 when no destination row or no source row carries a qualifying flag.
            Return intUpdateCount

        End Function

        ''' <summary>
        ''' ユーザー情報変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo

            '登録データがない場合、何もしない
            If (source Is Nothing) Then
                ' A Nothing source leaves dest untouched and returns Nothing, even when a dest was
                ' passed in.
                Return Nothing
            End If
            If (dest Is Nothing) Then
                ' dest is ByVal, so a caller that passed Nothing sees this new object only through
                ' the return value.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
            End If

            '自動変換は行わない

            With dest

                '認証ユーザー設定
                If (Not source.AuthUserSetting Is Nothing) Then
                    ' ConvertAuthUserSetting is given Nothing, so a newly built setting replaces
                    ' any object dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '台帳積算用カウンタ
                If (Not source.AuthCounter Is Nothing) Then

                    ' The counter object and each of its lists are rebuilt, so counters already on
                    ' dest are discarded, not merged.
                    .AuthCounter = New Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo         'AuthNo : 認証区分
                        .UserType = source.AuthCounter.UserType     'ユーザータイプ情報

                        Dim i As Integer

                        'トータルカウンタ( 合計 )
                        .TotalCounterList = New Parameter.CTypeCounterCollection
                        ' Each list is copied by index in source order, and an empty source list
                        ' yields an empty collection, not Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Nothing as dest makes ConvertTypeCounter allocate one new counter
                            ' per entry.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'スキャン送信+FAX送信カウンタ
                        .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'ページ積算カウンタ
                        .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Page counters hold size codes rather than counter types, so they go
                            ' through ConvertSizeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                'ユーザー毎閲覧
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Unlike the blocks above, this one has no Nothing check, so it needs
                    ' source.AuthUserSetting and dest.AuthUserSetting, with their ReferLicence
                    ' objects, to exist. ConvertAuthUserSetting does not copy ReferLicence, so
                    ' these two values are set only here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'グループ閲覧
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'ユーザー毎閲覧のグループナンバーと同じ番号にしないとおかしなことに
                    Dim iCount As Integer = 1
                    ' No source group data is read; twenty groups are added instead.
                    Dim objReferLicenceGroup As CUserReferLicenceGroup
                    ' Do ... Loop While tests after the body, so with iCount starting at 1 the
                    ' body runs for 1 through 20 and stores the numbers as the strings "1" to
                    ' "20". The groups are appended to whatever ReferGroupList already holds.
                    Do
                        objReferLicenceGroup = New CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = iCount.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                        iCount = iCount + 1
                    Loop While (iCount <= 20)
                End With

                ' The edit flag is carried across by a numeric cast of the enum.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the very object passed in as dest when one was given.
            Return dest

        End Function

        ''' <summary>
        ''' 認証ユーザー設定変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Parameter.CAuthUserSetting

            ' dest is ByRef, so a newly allocated setting is also written back to the caller's
            ' variable. ConvertItem passes a literal Nothing and relies on the return value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' Scalar members, including the password, are copied one to one with no checks or
                ' transformation.
                .AuthNo = source.AuthNo                                                           'AuthNo : 認証区分
                .UserType = source.UserType                                                       'ユーザータイプ情報
                .Address = source.Address                                                         'Email アドレス
                .UserName = source.UserName                                                       'ユーザー名称
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password                                                       '暗証番号
                .TargetTrackType = source.TargetTrackType                                         '認証同期対象
                .TrackID = source.TrackID                                                         '認証同期対象のトラック情報
                .TrackName = source.TrackName                                                     'トラック名称
                ' This value is derived rather than copied: a TrackName with any text gives "On",
                ' while Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '設定機能
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    'V6.1.2
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                'トータル印刷回数上限
                With .TotalPrint
                    ' The limit and its on/off switch are copied member by member, with no range
                    ' check.
                    .Limit = source.TotalPrint.Limit                                              '上限値
                    .IsLimitOn = source.TotalPrint.IsLimitOn                                      '制限チェックON/OFF
                End With

                'B/W印刷回数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint                                             'カウントON/OFF
                    .Limit = source.BwPrint.Limit                                                 '上限値
                End With

                'Color印刷回数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    ' Only IsSend is copied for colour send.
                    .IsSend = source.ColorSend.IsSend
                End With

                'BOX使用上限数用SettingObject
                With .BoxNumberLimit
                    ' Both member pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' independently, so they stay exactly as the source holds them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' トータルカウンタ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            ' Follows the same allocate-if-Nothing rule as ConvertAuthUserSetting; because dest is
            ' ByRef, a new counter is also written back to the caller.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Type and count are copied as they are, with no range check.
                .CounterType = source.CounterType                                                 'タイプ
                .Count = source.Count                                                             'カウント
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンタ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            ' Reuses dest when one is given; otherwise it allocates a new object and writes it
            ' back through the ByRef parameter.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count are copied unchanged.
                .SizeCode = source.SizeCode                                                       'サイズコード
                .Count = source.Count                                                             'カウント
            End With

            Return dest

        End Function

#End Region

#End Region

    End Class
End Namespace
