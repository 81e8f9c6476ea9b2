' Converts V3.2 user-authentication records into V4.0 user-authentication data objects. The result
' goes either into a new collection or onto chosen entries of an existing one. CreateCollection
' and MoveCollection both push each record through ConvertItem. ConvertItem builds the V4.0 record
' by calling ConvertAuthUserSetting for the user settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. MoveCollection reuses dest entries flagged Deleted or
' Modified, so ConvertItem fills an existing object instead of making one. The edit flag is
' translated by CCommon.GetEditFlag from the imported V32toV40 common namespace.
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V32toV40.Common


Namespace V32toV40.UserAuth
    ''' <summary>
    ''' <para>ユーザー認証データコレクション→ユーザー認証データコレクション変換クラス</para>
    ''' </summary>
    ''' <remarks>V4からBAと追加機能無しにてV3.2→V提供用</remarks>
    Public Class CUser

        ''' <summary>
        ''' Builds a fresh collection in source order: ConvertItem is given Nothing as dest, so each
        ''' V3.2 item becomes a newly created V4.0 item. A Nothing entry in sourceList makes
        ''' ConvertItem return Nothing, and that Nothing is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim retList As New CUserInfoCollection
            For Each wkSourceObj As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                retList.Add(CUser.ConvertItem(wkSourceObj, Nothing))
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Writes converted source items over selected entries of destList from intStartIndex on
        ''' and returns how many were written. Example: a dest of 6 items, start 2, with flags
        ''' Modified, Appended, Deleted, Modified at indexes 2 to 5 gives slots 2, 4 and 5. Source
        ''' flags Registered, Modified, Appended, Deleted then fill slot 2 from the first item, skip
        ''' the second, and fill slots 4 and 5 from the third and fourth, returning 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As CUserInfoCollection _
            , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Grows by one per qualifying dest index, so it stays Nothing when none qualify;
            ' intEditDestCount always equals its length.
            Dim intEditDestNo() As Integer = Nothing
            Dim intEditDestCount As Integer = 0
            Dim intEditSourceNo As Integer = 0
            Dim intRetCount As Integer

            With destList
                ' Work only happens when intStartIndex is at most Count - 1. With 5 items, a start
                ' of 4 scans index 4, while a start of 5 returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' Only entries whose V4.0 flag is Deleted or Modified become slots that may be
                    ' overwritten; every other dest entry is left untouched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                '追加編集対象
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve keeps the indexes gathered so far while making room for
                        ' index i at position intEditDestCount.
                        ReDim Preserve intEditDestNo(intEditDestCount)
                        intEditDestNo(intEditDestCount) = i
                        intEditDestCount = intEditDestCount + 1
                    Next

                    ' With no slots gathered, sourceList is never read and the method returns 0.
                    If intEditDestCount > 0 Then
                        ' Insert, None and Delete source items fill the collected slots one by
                        ' one, in order. Items with any other flag are skipped and use no slot.
                        ' Once every slot is filled, the remaining items are not written.
                        For Each wkSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            ' CEnumDefine here resolves to the imported V3.2 common enum, because
                            ' the source item carries a V3.2 edit flag.
                            Select Case wkSource.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, _
                                    CEnumDefine.EEditFlag.Registered, _
                                    CEnumDefine.EEditFlag.Deleted
                                    ' Checked before writing so intEditSourceNo never indexes past
                                    ' the end of intEditDestNo.
                                    If intEditSourceNo >= intEditDestCount Then Exit For
                                    ' The existing dest item is passed, so ConvertItem fills that
                                    ' object in place and its return value is not needed.
                                    ConvertItem(wkSource, .Item(intEditDestNo(intEditSourceNo)))
                                    intEditSourceNo = intEditSourceNo + 1
                                Case Else

                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is the number of source items written: at most the number of gathered
            ' slots, and fewer when sourceList runs out of matching items first.
            intRetCount = intEditSourceNo

            Return intRetCount
        End Function

        ''' <summary>
        ''' <para>ユーザー認証データ変換</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) _
                        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When dest is supplied, its fields are overwritten in place rather than a new object
            ' being built.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            End If

            With dest
                '-------------------------------------------------------------------
                '認証ユーザーデータコレクション
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting create a new settings object,
                    ' so any settings dest already held are replaced, not merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If
                '認証カウンター
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any on dest, and each of its five lists is
                    ' rebuilt from scratch below, so no old counter entries survive.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        '----------------------
                        '積算カウンターの配列
                        Dim i As Integer
                        Dim index As Integer = 0
                        '印刷済カウンターリスト
                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each loop runs from 0 to Count - 1 and copies entries in source order;
                        ' an empty source list leaves an empty new list.
                        For i = index To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        '積算用コピーカウンターリスト
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = index To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        '実行中のジョブの印刷済みカウンターリスト
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = index To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        '実行中のジョブの表裏カウンターリスト
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = index To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '積算用用紙サイズカウンターリスト
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = index To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count, while the four lists above use ConvertTypeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '管理グループ
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable switch and the level are taken from the source's refer
                    ' licence, and they are written into the refer-level object of dest's
                    ' settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim wkGroup As CUserReferLicenceGroup

                    ' The group list is not copied from the source. Each call appends 20 new
                    ' groups with ReferGroupNo "1" through "20" and no other field set, after
                    ' whatever the list already holds.
                    For i = 1 To 20
                        wkGroup = New CUserReferLicenceGroup
                        wkGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(wkGroup)
                    Next
                End With

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'カウンタークリアフラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the same object that was passed as dest, or the new one when dest was
            ' Nothing.
            Return dest
        End Function

        ''' <summary>
        ''' <para>認証ユーザーデータクラス（ユーザー表示設定（固定機能制限は付き））</para>
        ''' </summary>
        ''' <param name="objV32AuthUserSetting">V3.2認証ユーザーデータクラス（ユーザー表示設定（固定機能制限は付き））</param>
        ''' <param name="objV40AuthUserSetting">V40認証ユーザーデータクラス（ユーザー表示設定（固定機能制限は付き））</param>
        ''' <returns>V40認証ユーザーデータクラス（ユーザー表示設定（固定機能制限は付き））</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting( _
                                        ByVal objV32AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByRef objV40AuthUserSetting As CAuthUserSetting) As CAuthUserSetting
            ' objV40AuthUserSetting is ByRef, so when a caller passes a Nothing variable it
            ' receives the new object through the argument as well as through the return value.
            If objV40AuthUserSetting Is Nothing Then
                objV40AuthUserSetting = New CAuthUserSetting()
            End If
            ' Scalar fields, including the password, are copied as they are. The nested
            ' FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects
            ' are written into in place, so they must already exist on both the V4.0 object and
            ' the V3.2 object.
            With objV40AuthUserSetting
                '認証No
                .AuthNo = objV32AuthUserSetting.AuthNo
                'ユーザータイプ
                .UserType = objV32AuthUserSetting.UserType
                '連絡先
                .Address = objV32AuthUserSetting.Address
                'ユーザー名
                .UserName = objV32AuthUserSetting.UserName
                '上書き設定
                .OverWritePassword = objV32AuthUserSetting.OverWritePassword
                'パスワード
                .Password = objV32AuthUserSetting.Password
                'チェックするカード種別
                .TargetTrackType = objV32AuthUserSetting.TargetTrackType
                'カードID
                .TrackID = objV32AuthUserSetting.TrackID
                'カード名
                .TrackName = objV32AuthUserSetting.TrackName
                'ユーザーに対し実行可能な機能
                '－印刷機能
                With .FunctionLimit
                    .IsEnablePrint = objV32AuthUserSetting.FunctionLimit.IsEnablePrint
                    '－スキャン機能
                    .IsEnableScan = objV32AuthUserSetting.FunctionLimit.IsEnableScan
                    '－プリントセンド機能
                    .IsEnablePrintSend = objV32AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    '－コピー機能
                    .IsEnableCopy = objV32AuthUserSetting.FunctionLimit.IsEnableCopy
                    '－ファクスセンド機能
                    .IsEnableFaxSend = objV32AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    '－ボックス機能
                    .IsEnableBox = objV32AuthUserSetting.FunctionLimit.IsEnableBox
                    'USBメモリにスキャン （FL_BCTSCN_AA）
                    .IsEnableScanToUsb = objV32AuthUserSetting.FunctionLimit.IsEnableScanToUsb
                End With
                With .TotalPrint
                    '総印刷可能ページ数
                    .Limit = objV32AuthUserSetting.TotalPrint.Limit
                    '総印刷数 制限有無
                    .IsLimitOn = objV32AuthUserSetting.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    'モノクロ印刷可否
                    .IsLimitOn = objV32AuthUserSetting.BwPrint.IsLimitOn
                    '印刷可能・制限なし
                    .IsPrint = objV32AuthUserSetting.BwPrint.IsPrint
                    '印刷制限値
                    .Limit = objV32AuthUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    'カラー印刷可否
                    .IsLimitOn = objV32AuthUserSetting.ColorPrint.IsLimitOn
                    '印刷可能・制限なし
                    .IsPrint = objV32AuthUserSetting.ColorPrint.IsPrint
                    '印刷制限値
                    .Limit = objV32AuthUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    'カラースキャン可否
                    .IsSend = objV32AuthUserSetting.ColorSend.IsSend
                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over
                ' without any range check on the values.
                With .BoxNumberLimit
                    '制限有り無し
                    .IsLimitOn = objV32AuthUserSetting.BoxNumberLimit.IsLimitOn
                    '制限数 [1～20]に設定する。
                    .Limit = objV32AuthUserSetting.BoxNumberLimit.Limit
                    '0000 効果なし(機能未実装) ユーザーモードボックス
                    .LimitOn = objV32AuthUserSetting.BoxNumberLimit.LimitOn
                    'ボックス数
                    .LimitValue = objV32AuthUserSetting.BoxNumberLimit.LimitValue
                End With
            End With
            Return objV40AuthUserSetting
        End Function

        ''' <summary>
        ''' <para>カウンター情報（機能毎）変換（CTypeCounter→DataObjectV40.Device.UserAuth.Parameter.CTypeCounter）</para>
        ''' </summary>
        ''' <param name="objV32UserTypeCounter">V3.2カウンター情報（機能毎）データクラス</param>
        ''' <returns>V4.0カウンター情報（機能毎）データクラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                                    ByVal objV32UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                    ByRef objV40UserTypeCounter As CTypeCounter) As CTypeCounter
            ' A Nothing target is replaced with a new counter, and because the parameter is ByRef
            ' the caller's variable is updated too.
            If objV40UserTypeCounter Is Nothing Then
                objV40UserTypeCounter = New CTypeCounter
            End If
            With objV40UserTypeCounter
                ' Only the counter type and the count are carried over.
                .CounterType = objV32UserTypeCounter.CounterType
                .Count = objV32UserTypeCounter.Count
            End With
            Return objV40UserTypeCounter
        End Function

        ''' <summary>
        ''' <para>カウンター情報（用紙サイズ毎）（積算用用紙サイズカウンターリスト、積算用用紙サイズカウンター（Ｘ／Ｙ）リスト）を変換</para>
        ''' <para>CSizeCounter→DataObjectV40.Device.UserAuth.Parameter.CSizeCounter</para>
        ''' </summary>
        ''' <param name="objV32UserSizeCounter">V3.2カウンター情報（用紙サイズ毎）データクラス</param>
        ''' <returns>V4.0カウンター情報（用紙サイズ毎）データクラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                                        ByVal objV32UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef objV40UserSizeCounter As CSizeCounter) As CSizeCounter
            ' Same ByRef pattern: a Nothing target becomes a new size counter that the caller also
            ' receives.
            If objV40UserSizeCounter Is Nothing Then
                objV40UserSizeCounter = New CSizeCounter()
            End If
            With objV40UserSizeCounter
                .SizeCode = objV32UserSizeCounter.SizeCode
                .Count = objV32UserSizeCounter.Count
            End With
            Return objV40UserSizeCounter
        End Function


    End Class
End Namespace
