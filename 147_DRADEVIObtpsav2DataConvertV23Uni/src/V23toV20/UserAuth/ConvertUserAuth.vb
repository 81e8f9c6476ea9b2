' Converts V23 user-authentication data into V20 objects. CAuthSetting.ConvertItem copies the
' device-wide authentication settings field by field and uses ConvertList for each Active
' Directory domain entry. CTrack handles track records in two ways. CreateCollection builds a new
' V20 collection by calling ConvertItem once per track. MoveCollection writes V23 tracks over
' chosen entries of an existing V20 collection, in place. CTrack.ConvertItem delegates to
' ConvertTrackSetting, ConvertTypeCounter, ConvertSizeCounter and CCommon.GetEditFlag, and most
' converters create their V20 target only when Nothing is passed, so one method both builds new
' objects and overwrites existing ones.
Namespace V23toV20.UserAuth
    ''' <summary>
    ''' クラス名       :CAuthSetting
    ''' クラス概要     :V23タイプのAuthSettingクラスを示すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' 変換処理 AuthSetting（V23->V20 AuthSetting）
        ''' </summary>
        ''' <param name="objV23AuthSetting">AuthSettingV23</param>
        ''' <returns>AuthSettingV20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal objV23AuthSetting As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef objV20AuthSetting As DataObject.Device.UserAuth.CAuthSetting) _
                                                                                As DataObject.Device.UserAuth.CAuthSetting

            ' Loop counter for the Active Directory domain list below.
            Dim wkInt As Integer = 0

            ' A target supplied by the caller is filled in place. Passing Nothing creates a new
            ' one, and because the parameter is ByRef, the caller's variable also receives the new
            ' object.
            If objV20AuthSetting Is Nothing Then
                objV20AuthSetting = New DataObject.Device.UserAuth.CAuthSetting
            End If

            ' The nested With blocks write into sub-objects that the V20 AuthSetting already
            ' holds; none of them is created here. So the V20 object must come with CommonMode,
            ' AuthMode, ServerSetting, TrackMode, PublicUserSetting and their children, and the
            ' same V23 sub-objects must be non-null, or a NullReferenceException is thrown.
            With (objV20AuthSetting)

                '共通設定モードのコピー
                With .CommonMode
                    .LimitAction = objV23AuthSetting.CommonMode.LimitAction
                    .IsNoAuthPrintOn = objV23AuthSetting.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = objV23AuthSetting.CommonMode.IsNoAuthPullScanOn
                End With

                '認証モードのコピー
                With .AuthMode
                    .AuthType = objV23AuthSetting.AuthMode.AuthType
                    .IsListOn = objV23AuthSetting.AuthMode.IsListOn
                    .AssignedAuthUser = objV23AuthSetting.AuthMode.AssignedAuthUser
                    .IsPublicUser = objV23AuthSetting.AuthMode.IsPublicUser
                    .IsBoxAdmin = objV23AuthSetting.AuthMode.IsBoxAdmin

                    'サーバ設定コピー
                    With .ServerSetting
                        .ServerType = objV23AuthSetting.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = objV23AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = objV23AuthSetting.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = objV23AuthSetting.AuthMode.ServerSetting.NdsTree
                        .NdsContext = objV23AuthSetting.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = objV23AuthSetting.AuthMode.ServerSetting.AuthenticationWithPassword

                        '機能制限コピー
                        With .FunctionLimit
                            .IsEnablePrint = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            ' The server-side function limits are six independent Boolean
                            ' switches, copied one for one.
                            .IsEnableBox = objV23AuthSetting.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                        '任意のDomainをデフォルト設定とする
                        .DefaultActiveDirectoryDomain = objV23AuthSetting.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new empty list rather than appended to,
                        ' so a reused V20 target loses its earlier entries. With three V23
                        ' entries, wkInt runs 0, 1, 2, and the V20 list ends with three
                        ' ConvertList copies in the same order.
                        .ActiveDirectoryDomainInfoList = New DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For wkInt = 0 To objV23AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(objV23AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(wkInt)))
                        Next
                    End With
                End With

                'トラックモードのコピー
                With .TrackMode
                    ' Only the track type is carried over from TrackMode.
                    .TrackType = objV23AuthSetting.TrackMode.TrackType
                End With

                '公開ユーザーのコピー
                With .PublicUserSetting
                    .AuthNo = objV23AuthSetting.PublicUserSetting.AuthNo
                    .UserType = objV23AuthSetting.PublicUserSetting.UserType
                    .Address = objV23AuthSetting.PublicUserSetting.Address
                    .UserName = objV23AuthSetting.PublicUserSetting.UserName
                    .OverWritePassword = objV23AuthSetting.PublicUserSetting.OverWritePassword
                    ' The password and its OverWritePassword flag are copied unchanged, with no
                    ' check between them.
                    .Password = objV23AuthSetting.PublicUserSetting.Password
                    .TargetTrackType = objV23AuthSetting.PublicUserSetting.TargetTrackType
                    .TrackID = objV23AuthSetting.PublicUserSetting.TrackID
                    .TrackName = objV23AuthSetting.PublicUserSetting.TrackName

                    '機能制限コピー
                    With .FunctionLimit
                        .IsEnablePrint = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = objV23AuthSetting.PublicUserSetting.FunctionLimit.IsEnableBox
                    End With

                    'トータルプリントカウンタのコピー
                    With .TotalPrint
                        ' Limits and on/off flags are copied as plain values with no range check.
                        ' A V23 limit of 500 with IsLimitOn True becomes exactly that in V20.
                        .Limit = objV23AuthSetting.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = objV23AuthSetting.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'モノクロプリントカウンタのコピー
                    With .BwPrint
                        .IsLimitOn = objV23AuthSetting.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = objV23AuthSetting.PublicUserSetting.BwPrint.IsPrint
                        .Limit = objV23AuthSetting.PublicUserSetting.BwPrint.Limit
                    End With

                    'フルカラープリントカウンタのコピー
                    With .ColorPrint
                        .IsLimitOn = objV23AuthSetting.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = objV23AuthSetting.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = objV23AuthSetting.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信フラグのコピー
                    With .ColorSend
                        ' ColorSend holds only the IsSend flag.
                        .IsSend = objV23AuthSetting.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With

            ' This is the same object written to objV20AuthSetting, so callers may use either the
            ' return value or the ByRef argument.
            Return objV20AuthSetting
        End Function


        ''' <summary>
        ''' Builds a new V20 domain entry from one V23 entry by copying Index, Entry and
        ''' ActiveDirectoryDomain. Unlike the other converters, it takes no target and always
        ''' allocates, and its V23 argument must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV23AuthSetting As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objV20AuthSetting As New DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With (objV20AuthSetting)

                .Index = objV23AuthSetting.Index
                .Entry = objV23AuthSetting.Entry
                .ActiveDirectoryDomain = objV23AuthSetting.ActiveDirectoryDomain

            End With

            Return objV20AuthSetting
        End Function

    End Class

    ''' <summary>
    ''' クラス名       :CTrack
    ''' クラス概要     :V23タイプのTrackクラスを示すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' 変換処理 TrackInfoコレクション（V23->V20 TrackInfoコレクション）
        ''' </summary>
        ''' <param name="objV23TrackCollection">TrackInfoコレクションV23</param>
        ''' <returns>TrackInfoコレクションV20</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection _
            (ByVal objV23TrackCollection As DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
                        As DataObject.Device.UserAuth.CTrackInfoCollection

            ' A new collection is always returned, and an empty V23 collection gives an empty V20
            ' one. The V23 collection itself must not be Nothing, because For Each would fail on
            ' it.
            Dim retV20TrackCollection As New DataObject.Device.UserAuth.CTrackInfoCollection
            Dim objV23Track As DataObjectV23.Device.UserAuth.CTrackInfo

            For Each objV23Track In objV23TrackCollection
                ' Passing Nothing as the target makes ConvertItem allocate a new V20 track for
                ' each item. If a V23 item is Nothing, ConvertItem returns Nothing, and that
                ' result is what gets added.
                retV20TrackCollection.Add(ConvertItem(objV23Track, Nothing))
            Next

            Return retV20TrackCollection

        End Function

        ''' <summary>
        ''' 変換処理 TrackInfoコレクション（V23->V20 TrackInfoコレクション）
        ''' </summary>
        ''' <param name="objV23TrackCollection">TrackInfoコレクションV23</param>
        ''' <param name="objV20TrackCollection">TrackInfoコレクションV20</param>
        ''' <param name="intStartIndex">V20の開始Index</param>
        ''' <returns>移行した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection _
            (ByVal objV23TrackCollection As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
             ByRef objV20TrackCollection As DataObject.Device.UserAuth.CTrackInfoCollection, _
             ByVal intStartIndex As Integer) _
                        As Integer

            ' Index into the V20 collection, running from intStartIndex to its last item during
            ' the first pass.
            Dim sngIndex As Integer

            'コピー先のIndexを格納する配列
            Dim arrCopyBufferIndex As Integer() = Nothing
            'コピー先登録用カウンタ
            Dim intCopyIndex As Integer = 0
            'コピー先Index用ワーク
            Dim intDestinationIndex As Integer = 0

            Dim objV23Track As DataObjectV23.Device.UserAuth.CTrackInfo
            ' A start index qualifies if it is not beyond the last index. With Count 5,
            ' start 3 scans 3 and 4, and start 4 scans 4 only. Any start on an empty collection
            ' moves nothing and returns 0.
            With (objV20TrackCollection)
                'コピー指定Indexがコレクションの数を超えていない場合
                If intStartIndex < .Count Then

                    'コピー先のIndex情報を配列に格納
                    For sngIndex = intStartIndex To .Count - 1
                        ' The first pass collects, in ascending order, the V20 indexes whose flag
                        ' is Modified or Registered; these are the only entries the move may
                        ' overwrite. For example, with Count 5, start 3, and flags Modified at 3
                        ' and Registered at 4, the buffer becomes {3, 4} and intCopyIndex is 2. An
                        ' Appended, Deleted or error entry is never overwritten.
                        Select Case .Item(sngIndex).EditFlag
                            'D1.3.移行元データ編集フラグが”2：Entry Modify”
                            '          ”4：Entry Lock”なら、移行処理を実行する
                            Case DataObject.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                            DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve grows the array by one element per match and
                                ' keeps the earlier entries. The array stays Nothing when nothing
                                ' matches, which is why intCopyIndex, not the array, is tested
                                ' before the second pass.
                                ReDim Preserve arrCopyBufferIndex(intCopyIndex)
                                arrCopyBufferIndex(intCopyIndex) = sngIndex
                                intCopyIndex += 1
                            Case Else
                                'NOP
                        End Select
                    Next

                    '配列に設定されている場合
                    If intCopyIndex > 0 Then

                        ' Second pass: each V23 track flagged BLANK, Use or Delete fills the next
                        ' collected slot in order. Other flags are skipped and use no slot.
                        ' Continuing the example, V23 flags Use, Create, Delete fill slots 1 and
                        ' 2, and 2 is returned. Eligible source tracks beyond the collected slots
                        ' are not moved.
                        For Each objV23Track In objV23TrackCollection
                            Select Case objV23Track.EditFlag
                                'D1.2.V23の編集フラグが”0：Blank” ”1：Entry Use” または
                                '”3：Entry Delete”なら、移行処理を実行する
                                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                     DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The check comes before the write, so intDestinationIndex
                                    ' never exceeds intCopyIndex. The returned count is therefore
                                    ' at most the number of collected V20 slots.
                                    If intDestinationIndex >= intCopyIndex Then Exit For
                                    ' The V20 track at the collected index is passed as the
                                    ' target, so ConvertItem overwrites that existing object in
                                    ' place and its return value is not needed. Its EditFlag
                                    ' becomes the mapped V23 flag, and its TrackSetting is
                                    ' replaced by a new object.
                                    ConvertItem _
                                        (objV23Track, objV20TrackCollection(arrCopyBufferIndex(intDestinationIndex)))

                                    ' Advance only after a successful write, so this counter
                                    ' doubles as the number of tracks moved.
                                    intDestinationIndex += 1
                                Case Else
                                    'NOP
                            End Select
                        Next
                    End If
                End If
            End With

            '移行した件数を設定
            MoveCollection = intDestinationIndex

        End Function

        ''' <summary>
        ''' 変換処理 TrackInfo（V23->V20 TrackInfo）
        ''' </summary>
        ''' <param name="objV23Track">TrackInfoV23</param>
        ''' <returns>TrackInfoV20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
            (ByVal objV23Track As DataObjectV23.Device.UserAuth.CTrackInfo, _
             ByVal objV20Track As DataObject.Device.UserAuth.CTrackInfo) _
                            As DataObject.Device.UserAuth.CTrackInfo

            ' Shared loop counter for the five counter-list copies below.
            Dim intLoop As Integer

            ' A Nothing source returns Nothing at once and leaves any supplied target untouched.
            If objV23Track Is Nothing Then
                Return Nothing
            End If

            ' objV20Track is ByVal here, so a track created for a Nothing target reaches the
            ' caller only through the return value. This differs from the ByRef targets of the
            ' other converters.
            If objV20Track Is Nothing Then
                objV20Track = New DataObject.Device.UserAuth.CTrackInfo
            End If

            ' TrackSetting is always replaced with a newly built V20 setting, because Nothing is
            ' passed as its target. An existing target's old TrackSetting object is dropped rather
            ' than updated.
            With (objV20Track)

                '------------------
                '   Setting
                '------------------
                .TrackSetting = ConvertTrackSetting(objV23Track.TrackSetting, Nothing)

                '------------------
                '   TrackCounter
                '------------------
                'トラックカウンタのオブジェクトが作成されている場合
                If objV23Track.TrackCounter IsNot Nothing Then
                    ' Counters are rebuilt from scratch only when the V23 track has them.
                    ' Otherwise a reused target keeps its previous TrackCounter, and a new target
                    ' keeps whatever its constructor set.
                    .TrackCounter = New DataObject.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = objV23Track.TrackCounter.TrackID
                        .TrackType = objV23Track.TrackCounter.TrackType

                        'トータルカウンタコレクションのコピー
                        intLoop = 0
                        ' Each of the five counter lists is replaced by a new collection and
                        ' filled entry by entry in index order. A V23 list with Count 0 skips the
                        ' loop and leaves the V20 list empty. Each V23 list must itself be
                        ' non-null.
                        .TotalCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To objV23Track.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter _
                                        (objV23Track.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        'コピーカウンタコレクションのコピー
                        .CopyCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To objV23Track.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter _
                                        (objV23Track.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        'プリントカウンタコレクションのコピー
                        .PrintCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To objV23Track.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter _
                                        (objV23Track.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        'ScanFaxカウンタコレクションのコピー
                        .ScanFaxCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To objV23Track.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter _
                                        (objV23Track.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        'サイズカウンタコレクションのコピー
                        .TotalSizeCounterList = New DataObject.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, and the other four lists
                        ' through ConvertTypeCounter, each with a Nothing target so every entry is
                        ' a fresh V20 object.
                        For intLoop = 0 To objV23Track.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter _
                                        (objV23Track.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If

                '------------------
                '   EditFlag
                '------------------
                .EditFlag = Common.CCommon.GetEditFlag(objV23Track.EditFlag)

                '------------------
                '   IsExecuteCounterClear
                '------------------
                .IsExecuteCounterClear = objV23Track.IsExecuteCounterClear
            End With

            ' This is the filled target, which is the caller's own object when one was passed in,
            ' as in MoveCollection.
            Return objV20Track

        End Function

        ''' <summary>
        ''' 変換処理 TrackSetting（V23->V20 TrackSetting）
        ''' </summary>
        ''' <param name="objV23TrackSetting">TrackSettingV23</param>
        ''' <returns>TrackSettingV20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting _
            (ByVal objV23TrackSetting As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
             ByRef objV20TrackSetting As DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                            As DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Same create-when-Nothing rule as CAuthSetting.ConvertItem. ByRef lets the caller's
            ' variable receive the new setting too.
            If objV20TrackSetting Is Nothing Then
                objV20TrackSetting = New DataObject.Device.UserAuth.Parameter.CTrackSetting
            End If

            With (objV20TrackSetting)

                ' Identity and password fields are copied unchanged, with EnableTrackPassword and
                ' TrackPassword carried over independently.
                .TrackID = objV23TrackSetting.TrackID
                .TrackType = objV23TrackSetting.TrackType
                .TrackName = objV23TrackSetting.TrackName
                .TrackInfo = objV23TrackSetting.TrackInfo
                .EnableTrackPassword = objV23TrackSetting.EnableTrackPassword
                .TrackPassword = objV23TrackSetting.TrackPassword

                'トータルプリントカウンタのコピー
                With .TotalPrint
                    ' TotalPrint, BwPrint, ColorPrint and ColorSend are written into, not created.
                    ' Both the V20 target and the V23 source must already hold these sub-objects.
                    .Limit = objV23TrackSetting.TotalPrint.Limit
                    .IsLimitOn = objV23TrackSetting.TotalPrint.IsLimitOn
                End With

                'モノクロプリントカウンタのコピー
                With .BwPrint
                    .IsLimitOn = objV23TrackSetting.BwPrint.IsLimitOn
                    .IsPrint = objV23TrackSetting.BwPrint.IsPrint
                    .Limit = objV23TrackSetting.BwPrint.Limit
                End With

                'フルカラープリントカウンタのコピー
                With .ColorPrint
                    .IsLimitOn = objV23TrackSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV23TrackSetting.ColorPrint.IsPrint
                    .Limit = objV23TrackSetting.ColorPrint.Limit
                End With

                'カラー送信フラグのコピー
                With .ColorSend
                    .IsSend = objV23TrackSetting.ColorSend.IsSend
                End With

            End With

            ' Returns the same object the ByRef parameter now refers to.
            Return objV20TrackSetting

        End Function

        ''' <summary>
        ''' 変換処理 TypeCounter（V23->V20 TypeCounter）
        ''' </summary>
        ''' <param name="objV23TrackTypeCounter">TypeCounterV23</param>
        ''' <returns>TypeCounterV20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter _
            (ByVal objV23TrackTypeCounter As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
             ByRef objV20TrackTypeCounter As DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                            As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' A counter is just its type code and count, copied as is. A V23 Count of 120 stays
            ' 120, with no scaling or range check.
            If objV20TrackTypeCounter Is Nothing Then
                objV20TrackTypeCounter = New DataObject.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' An existing target keeps its identity, and only these two values change.
            With (objV20TrackTypeCounter)

                .CounterType = objV23TrackTypeCounter.CounterType
                .Count = objV23TrackTypeCounter.Count

            End With

            Return objV20TrackTypeCounter

        End Function

        ''' <summary>
        ''' 変換処理 SizeCounter（V23->V20 SizeCounter）
        ''' </summary>
        ''' <param name="objV23TrackSizeCounter">SizeCounterV23</param>
        ''' <returns>SizeCounterV20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter _
            (ByVal objV23TrackSizeCounter As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
             ByRef objV20TrackSizeCounter As DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                            As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter, with the paper size code in place of the
            ' counter type. A V23 Count of 7 for a size code gives a V20 counter with the same
            ' code and 7.
            If objV20TrackSizeCounter Is Nothing Then
                objV20TrackSizeCounter = New DataObject.Device.UserAuth.Parameter.CSizeCounter
            End If

            With (objV20TrackSizeCounter)

                .SizeCode = objV23TrackSizeCounter.SizeCode
                .Count = objV23TrackSizeCounter.Count

            End With

            ' Returned for the caller to add to TotalSizeCounterList. The ByRef argument also
            ' refers to it.
            Return objV20TrackSizeCounter

        End Function

    End Class
End Namespace
