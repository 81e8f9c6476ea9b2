' Converts V42 user-authentication records into V5211 ones. CreateCollection builds a new
' destination collection, while MoveCollection fills existing destination entries in place,
' pairing them by position with flagged source items from a start index. ConvertItem converts one
' record. It hands the setting part to ConvertAuthUserSetting and each counter list to
' ConvertTypeCounter or ConvertSizeCounter. Each of these creates its target when given Nothing
' and otherwise overwrites the one passed in. Boolean function permissions also get a three-state
' string form, and the app option decides whether an enabled one means colour or black only.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V42tov5211.Common.CCommon

Namespace V42tov5211.UserAuth
''' <summary>
''' Holds only shared conversion functions and no fields, so the calls keep no state between them
''' and can be made in any order.
''' </summary>
Public Class CUser
#Region "オブジェクト一括コンバート"
    ''' <summary>
    ''' オブジェクト一括コンバート処理
    ''' </summary>
    ''' <param name="sourceList">変換前オブジェクト</param>
    ''' <param name="oAppOption">アプリオプション情報</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection _
                                          , ByVal oAppOption As CAppOption _
    ) As DataObjectV5211.Device.UserAuth.CUserInfoCollection
        ' 変換先オブジェクト作成
        Dim destList As New DataObjectV5211.Device.UserAuth.CUserInfoCollection()

        ' コレクション内のアイテムすべて変換
        Dim Item As CUserInfo
        ' Each source item is converted with Nothing as target, so every entry in the result is a
        ' new V5211 object. A Nothing source item is added as Nothing, since ConvertItem returns
        ' Nothing for it. An empty source gives an empty collection.
        For Each Item In sourceList
            destList.Add(ConvertItem(Item, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' オブジェクト一括コンバート処理
    ''' </summary>
    ''' <param name="sourceList">変換前オブジェクト</param>
    ''' <param name="destList">変換後オブジェクト</param>
    ''' <param name="intStartIndex">先頭インデックス</param>
    ''' <param name="oAppOption">アプリオプション情報</param>
    ''' <returns>変換件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection _
                                        , ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        , ByVal oAppOption As CAppOption _
    ) As Integer
        ' ローカル定数定義
        ' ローカル変数定義
        Dim intValidCount As Integer = 0        ' インデックス取得用配列の有効件数
        ' Counts slots actually filled; the guard in the source loop keeps it from exceeding
        ' intValidCount.
        Dim intConvertCount As Integer = 0      ' 変換した件数
        ' Stays unallocated until the first matching slot is found, and is only read once
        ' intValidCount is above zero.
        Dim intIndex() As Integer               ' 対象データインデックス格納用

        With destList

            '----------------------------------------
            ' 対象データのインデックスを取得
            '----------------------------------------
            ' インデックス取得
            If intStartIndex <= .Count - 1 Then
                ' Reached only when intStartIndex is not past the last index: with 5 entries, a start
                ' of 5 or more collects nothing and returns 0.
                Dim i As Integer
                For i = intStartIndex To .Count - 1     ' MAXに変更は除外
                    ' Only destination slots flagged Appended or Deleted are collected, in
                    ' ascending order, and every other flag is passed over. Example: six entries,
                    ' a start of 2, and flags Appended, Modified, Deleted, Appended at 2 to 5 give
                    ' indices 2, 4 and 5, with intValidCount 3.
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve grows the array by one element for each match and
                            ' keeps the indices already stored.
                            ReDim Preserve intIndex(intValidCount)
                            intIndex(intValidCount) = i
                            intValidCount = intValidCount + 1
                        Case CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intIndex(intValidCount)
                            intIndex(intValidCount) = i
                            intValidCount = intValidCount + 1
                    End Select
                Next

                ' 取得したインデックスの件数が０件より大きい場合は変換処理
                If intValidCount > 0 Then
                    Dim Item As CUserInfo
                    ' データ変換
                    For Each Item In sourceList
                        ' Source items are tested against the V42 flags, and unlike the
                        ' destination scan, Modified also counts here. Items with any other flag
                        ' take no slot.
                        Select Case Item.EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Pairing is by position: the nth source item flagged Add, Delete
                                ' or Update is written into the nth collected slot. Once the slots
                                ' are used up, the remaining such source items are skipped. The
                                ' object returned is the slot itself, filled in place, its EditFlag
                                ' included.
                                If intConvertCount >= intValidCount Then Exit For
                                ConvertItem(Item, .Item(intIndex(intConvertCount)), oAppOption)
                                ' Continuing the example, the first three flagged source items
                                ' fill slots 2, 4 and 5 in that order. A fourth flagged item ends
                                ' the loop with 3 converted.
                                intConvertCount = intConvertCount + 1
                        End Select
                    Next
                End If
            End If

        End With

        ' The count is at most the number of collected slots and at most the number of flagged
        ' source items; it is 0 when no slot was collected.
        Return intConvertCount

    End Function

#End Region

#Region "オブジェクト変換"
    ''' <summary>
    ''' ユーザー情報クラス
    ''' </summary>
    ''' <param name="source">変換前オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <param name="oAppOption">アプリオプション情報</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo _
                                     , ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo _
                                     , ByVal oAppOption As CAppOption _
    ) As DataObjectV5211.Device.UserAuth.CUserInfo
        ' ローカル定数定義
        ' ローカル変数定義

        If (source Is Nothing) Then Return Nothing
        ' With no target a new object is built; otherwise the given object is overwritten in place
        ' and handed back.
        If (dest Is Nothing) Then dest = New DataObjectV5211.Device.UserAuth.CUserInfo()

        ' AuthUserSetting is always rebuilt from Nothing, so even a reused target gets a new
        ' setting object rather than an updated one.
        With dest

            '----------------------------------------
            ' AuthUserSettingの変換
            '----------------------------------------
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            '----------------------------------------
            ' UserAuthDataの変換
            '----------------------------------------
            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object the target already holds; none is created
                ' here.
                With .UserAuthData
                    ' Only card authentication data is copied. For any other method the target's
                    ' UserAuthData fields keep the values they had, which for a reused slot means
                    ' its earlier data.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    End If
                End With
            End If
            '----------------------------------------
            ' AuthCounterの変換
            '----------------------------------------
            If Not source.AuthCounter Is Nothing Then
                '------------------
                '属性定義
                '------------------
                .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter()
                ' authCounter refers to the counter block just created, so nothing from a reused
                ' target's counters survives. When the source has no AuthCounter, the target's
                ' existing one is left as it was.
                Dim authCounter As DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter = .AuthCounter
                Dim intIndex As Integer

                With authCounter
                    '------------------
                    '基本部
                    '------------------
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    '------------------
                    'TotalCounterList
                    '------------------
                    intIndex = 0
                    ' Each counter list is created anew and filled in source order, one converted
                    ' counter per entry. An empty source list gives an empty collection, because a
                    ' loop from 0 to -1 runs no iterations.
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    '------------------
                    'CopyCounterList
                    '------------------
                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    '------------------
                    'PrintCounterList
                    '------------------
                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    '------------------
                    'ScanFaxCounterList
                    '------------------
                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    '------------------
                    'TotalSizeCounterList
                    '------------------
                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter and the other four lists
                        ' through ConvertTypeCounter. Each call passes Nothing, so every counter
                        ' is a new object.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If
            '----------------------------------------
            ' 編集フラグ
            '----------------------------------------
            .EditFlag = GetEditFlag(source.EditFlag)
            '------------------
            'カウンタークリア状態
            '------------------
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' When a target was passed in, the same object comes back, now filled.
        Return dest
    End Function

    ''' <summary>
    ''' ユーザー情報　クラス
    ''' </summary>
    ''' <param name="source">変換前オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <param name="oAppOption">アプリオプション情報</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting _
                                                , ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting _
                                                , ByVal oAppOption As CAppOption _
    ) As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a caller whose variable holds Nothing also finds the new object stored
        ' in that variable. ConvertItem passes a literal Nothing and uses only the return value.
        If (dest Is Nothing) Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()

        With dest

            '------------------
            '基本部
            '------------------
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
            .AccountStop = source.AccountStop

            '----------------------------------------
            '任意項目のカスタマイズレスポンス
            '----------------------------------------
            'SynchronizedTrack(フィールドがない為、TrackNameの中身を確認して編集)
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' Derived from the TrackName just copied: a name such as Sales gives On, while
                ' Nothing or an empty string gives Off.
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '------------------
            'FunctionLimit
            '------------------
            With .FunctionLimit
                '--V42→V5211相違--------------------------
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                ' IsEnablePrintSend and IsEnableScanToUsb are copied only as Booleans; the four
                ' functions below also get a string form. All of this is written into the
                ' FunctionLimit object the target already holds.
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                '----------------------------------------
                '任意項目のカスタマイズレスポンス (v5->v5.2.1.1)
                '----------------------------------------
                'EnablePrint2
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' True maps to All when BulkFunctionConvertTrueIsColor is set and to BlackOnly
                    ' otherwise; False always maps to Off. oAppOption is read only when a flag is
                    ' True, so it is not touched when all four flags are False.
                    If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                        .EnablePrint2 = "All"       'カラー
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                'EnableScan2
                If source.FunctionLimit.IsEnableScan = True Then
                    ' Scan here, and copy and fax send below, use the same three-way mapping as
                    ' EnablePrint2, each from its own flag and the same option.
                    If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                        .EnableScan2 = "All"        'カラー
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                'EnableCopy2
                If source.FunctionLimit.IsEnableCopy = True Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                        .EnableCopy2 = "All"        'カラー
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                'EnableFaxSend2
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                        .EnableFaxSend2 = "All"     'カラー
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            '------------------
            'ColorSend
            '------------------
            With .ColorSend
                ' Only IsSend is carried over, into the target's existing ColorSend object.
                .IsSend = source.ColorSend.IsSend
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    '''  クラス
    ''' </summary>
    ''' <param name="source">変換前オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter _
                                            , ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
    ) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

        ' As in ConvertAuthUserSetting, an existing target is overwritten. A Nothing one is
        ' replaced by a new object, which also reaches the caller's variable through ByRef.
        If (dest Is Nothing) Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 用紙サイズカウンタークラス
    ''' </summary>
    ''' <param name="source">変換前オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter _
                                            , ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
    ) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

        ' Copies the size code and its count onto the target, creating the target first when it is
        ' Nothing.
        If (dest Is Nothing) Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
