' Converts user authentication records from the V422 data objects into their V5211 counterparts,
' either into a new collection or by writing over entries of an existing one. CreateCollection and
' MoveCollection both pass each source record to ConvertItem. ConvertItem builds or overwrites one
' destination record and hands the nested parts to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. The only shared input is the CAppOption, whose
' BulkFunctionConvertTrueIsColor switch decides how true/false function permissions become V5211
' level strings. MoveCollection pairs source and destination records by their position among
' edited entries, not by any key, so the order of both lists matters.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V422tov5211.Common.CCommon

Namespace V422tov5211.UserAuth

    ''' <summary>
    ''' Holds only Shared functions and no fields, so each call depends only on its arguments.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' 本体設定情報（本体管理者/部門）のリストコレクションを生成します。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>生成したオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DataObjectV5211.Device.UserAuth.CUserInfoCollection

            ' The result has one entry per source entry, in source order; an empty source list
            ' gives an empty collection.
            Dim destList As New DataObjectV5211.Device.UserAuth.CUserInfoCollection

            For Each source As DataObjectV422.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh record; a
                ' Nothing source entry comes back as Nothing and is added as such.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 本体設定情報（本体管理者/部門）のリストコレクションを移動します。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As Integer

            Dim i As Integer
            ' Grows by one slot per qualifying destination entry and holds their indexes in
            ' ascending order; intDestEditCount is its current length.
            Dim intDestEditIndexs As Integer()
            Dim intDestEditCount As Integer
            Dim intCount As Integer

            '初期化
            intDestEditIndexs = Nothing
            intDestEditCount = 0
            ' intCount is both the cursor into intDestEditIndexs and the return value, so it stays
            ' 0 when intStartIndex is past the end or nothing qualifies.
            intCount = 0

            '元リストをもとに検索
            With destList

                '編集対象インデックスをカウント
                If intStartIndex < .Count Then
                    ' This runs only when intStartIndex is below the count of destList.
                    For i = intStartIndex To .Count - 1
                        ' A destination entry qualifies only when its EditFlag is Modified; every
                        ' other entry is skipped and never receives source data.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                '更新対象の場合

                            Case Else
                                'なにもしない

                                Continue For
                        End Select

                        '対象インデックスを格納
                        ReDim Preserve intDestEditIndexs(intDestEditCount)
                        ' The array was just enlarged so this slot exists; for example, if entries
                        ' 2 and 4 are Modified, it ends up holding {2, 4}.
                        intDestEditIndexs(intDestEditCount) = i

                        intDestEditCount += 1
                    Next

                    'カウント数が０より大きい場合
                    If intDestEditCount > 0 Then
                        '変換実処理
                        For Each source As DataObjectV422.Device.UserAuth.CUserInfo In sourceList

                            ' Only source entries flagged Appended, Deleted or Modified are
                            ' written out; unchanged ones neither use a destination slot nor add
                            ' to the count.
                            Select Case source.EditFlag
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '更新対象の場合

                                Case Else
                                    '更新対象でない場合

                                    Continue For
                            End Select

                            ' This check comes after the flag filter, so only edited source
                            ' entries use up slots. With slots {2, 4} and three edited source
                            ' entries, the first two overwrite items 2 and 4, and the loop stops
                            ' at the third.
                            If intCount >= intDestEditCount Then
                                Exit For
                            End If

                            '変換処理呼出
                            ConvertItem(source, .Item(intDestEditIndexs(intCount)), oAppOption)

                            '更新件数カウントアップ
                            intCount += 1

                        Next
                    End If
                End If

            End With

            ' The count is at most the smaller of the edited source entries and the Modified
            ' destination entries from intStartIndex onward; in the example above it is 2.
            Return intCount
        End Function

        ''' <summary>
        ''' 本体設定情報（本体管理者/部門）のアイテムを変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CUserInfo,
                                           ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DataObjectV5211.Device.UserAuth.CUserInfo


            ' A Nothing source gives Nothing back even when a destination was supplied, so that
            ' destination is left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When a destination is supplied, it is overwritten in place and the same instance is
            ' returned, which is why MoveCollection can ignore the return value.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CUserInfo
            End If

            Dim i As Integer

            With dest

                '認証ユーザー設定の変換
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証情報の変換
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData

                        ' Authentication data is copied only for the "CardAuth" method; for any
                        ' other method, the destination's UserAuthData keeps whatever values it
                        ' already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If

                    End With
                End If

                '認証カウンター情報の変換
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is built whenever the source has one; when the source
                    ' has none, the destination's existing AuthCounter is left as it was.
                    .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'タイプ別合計数リストの生成
                        i = 0
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt element by element in source order. The
                        ' source lists are read without a Nothing check, and an empty source list
                        ' gives an empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '機能別コピー枚数リストの生成
                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '機能別プリント枚数リストの生成
                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '機能別スキャン/ファックスリストの生成
                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '機能別合計サイズ別リストの生成
                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The two versions use separate EEditFlag enums, so the flag goes through
                ' GetEditFlag instead of being assigned directly.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定を変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when the caller's variable is Nothing it receives the new object
            ' as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' source, source.FunctionLimit and source.ColorSend are all read without Nothing
                ' checks, so the caller must provide them.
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

                ' V5211 keeps this flag separately, derived from the name: TrackName "Sales" gives
                ' "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each true permission becomes "All" when BulkFunctionConvertTrueIsColor is
                    ' set and "BlackOnly" otherwise, and false becomes "Off"; for example,
                    ' IsEnablePrint True with the option False gives EnablePrint2 "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        .EnablePrint2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan uses the same three-way mapping as print; IsEnablePrintSend and
                    ' IsEnableScanToUsb are only copied as booleans and have no string form.
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        .EnableCopy2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax sending follows the same mapping, so all four string permissions change
                    ' together when the option changes.
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' IsSend is the only ColorSend member copied from the source.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' タイプ別目標値を変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) _
           As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            ' Uses the same allocate-if-Nothing pattern as ConvertAuthUserSetting; ConvertItem
            ' always passes Nothing, so each list element is a new object.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The counter type and count are copied unchanged, with no range check or mapping
                ' between the two versions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズ別目標値を変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) _
           As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' Allocates a destination when given Nothing, as ConvertTypeCounter does; the ByRef
            ' parameter lets a caller's variable receive the new object.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied as they are, so V5211 gets exactly the same
                ' size entries in the same order.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
