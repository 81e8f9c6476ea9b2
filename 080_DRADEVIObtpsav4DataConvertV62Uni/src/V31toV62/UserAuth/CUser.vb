' Converts user-authentication records from the V31 data objects into V62 CUserInfo objects.
' CreateCollection builds a new collection with one converted item per source item. MoveCollection
' instead writes converted data into entries that already sit in a V62 collection. Both rely on
' ConvertItem, which fills one CUserInfo and hands its parts to ConvertAuthUserSetting,
' ConvertTypeCounter and ConvertSizeCounter. The AppOption argument is passed down so
' ConvertAuthUserSetting can choose colour or black-only values for enabled functions.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V31toV62.Common

Namespace V31toV62.UserAuth


    ''' <summary>
    ''' Every member is Shared and the class keeps no fields, so each call depends only on its
    ''' arguments.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

            ' A new collection is made on every call. Passing Nothing as dest makes ConvertItem
            ' create a fresh CUserInfo for each source item.
            Dim destList As New CUserInfoCollection

            'アイテム単位で変換
            For Each oSourceItem As DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Items are added in source order, so destination item i comes from source item i.
                ' ConvertItem returns Nothing for a Nothing source item, and that value is passed
                ' to Add as it is.
                destList.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
            Next

            'データ数が0件だった場合、Countは0になる

            Return destList

        End Function

        ''' <summary>
        ''' コレクション移行
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">処理を開始する配列番号</param>
        ''' <returns>移行件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim intLoopCount As Integer
            Dim intAddCounter As Integer
            Dim intMatchCounter As Integer
            ' Holds the destination positions of entries flagged Appended or Registered.
            ' intAddCounter counts those positions and intMatchCounter counts the source records
            ' written into them. The array stays Nothing until the first match.
            Dim intAddIndex() As Integer = Nothing

            ' The scan below runs only when intStartIndex is less than Count. With 5 items,
            ' start indexes 0 to 4 are scanned, while 5 or more leave the result at 0.
            intAddCounter = 0
            intMatchCounter = 0

            '追加項目の配列要素を格納
            With destList
                '変換先コレクションの移行開始位置が配列数より小さい場合
                If intStartIndex < .Count Then

                    'Listの開始位置から終了位置まで繰り返す
                    For intLoopCount = intStartIndex To .Count - 1
                        'Listの編集フラグ=2:追加、4:未定義なら、インデックスを配列に格納して、加算※未定義でも追加されているため
                        Select Case .Item(intLoopCount).EditFlag
                            ' Example: with start 1 and destination flags [other, Appended,
                            ' Registered, other], positions 1 and 2 are collected, so intAddIndex
                            ' = {1, 2} and intAddCounter = 2.
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                                'Listのインデックスを格納
                                ReDim Preserve intAddIndex(intAddCounter)
                                intAddIndex(intAddCounter) = intLoopCount
                                'Listのインデックスを加算
                                intAddCounter += 1
                            Case Else
                                '、何もしない
                        End Select
                    Next
                    ' 追加されたら、レコードごとに、コレクションを変換
                    If intAddCounter > 0 Then
                        'レコードごとに、a_Listを変換する
                        For Each oSourceItem As DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                            'レコードの編集フラグが存在するなら、それに順じて
                            Select Case oSourceItem.EditFlag
                                ' The n-th source record flagged undefined, Add or Modify is
                                ' written into the n-th collected slot; such records beyond the
                                ' collected slots are not written. Records with any other flag are
                                ' skipped and use no slot. The item ConvertItem returns is not
                                ' used here.
                                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'D→Mの人
                                    'Null以外（ModifyかAdd）なら、変換する
                                    If intMatchCounter >= intAddCounter Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' collection entry itself changes. Example: with slots {1, 2}
                                    ' and source flags [Appended, other, Modified, Registered],
                                    ' source 0 goes to position 1 and source 2 goes to position 2.
                                    ' The loop then exits at source 3 because intMatchCounter has
                                    ' reached 2.
                                    ConvertItem(oSourceItem, .Item(intAddIndex(intMatchCounter)), oAppOption)
                                    'レコードごとに、a_ListのIndex目上げる
                                    intMatchCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of source records written. It is never more than the number
            ' of collected slots, and it is 0 when no destination entry had a matching flag.
            Return intMatchCounter

        End Function

        ''' <summary>
        ''' アイテム変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

            'アイテムがNothingならNothingを返す
            If source Is Nothing Then
                ' A Nothing source returns Nothing before dest is looked at or created.
                Return Nothing
            End If

            '変換先アイテムがNothingなら新規インスタンスを作成
            If dest Is Nothing Then
                ' When the caller supplies dest, as MoveCollection does, any field not assigned
                ' below keeps its previous value.
                dest = New CUserInfo
            End If

            Dim intReferGroupNoCount As Integer = 0

            With dest

                '認証ユーザー設定情報
                If source.AuthUserSetting IsNot Nothing Then
                    ' dest is passed as Nothing, so AuthUserSetting is replaced by a new object
                    ' built from the source rather than updated in place.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                'ユーザー認証データ情報
                'weight is also a Bio data, So Conversion is not performed if Device auth is Bioauth
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' When the method is "BiometricAuth", none of the auth-data fields are
                        ' written, and neither is CardAuthData. A new dest keeps its initial
                        ' values and a supplied dest keeps its old ones.
                        If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is written into dest.AuthUserSetting, which must
                            ' already hold an object, either from the conversion above or from the
                            ' supplied dest.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '認証カウンタ　情報
                If source.AuthCounter IsNot Nothing Then
                    ' AuthCounter is always replaced by a new instance, so counters already on a
                    ' supplied dest are dropped.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoopCount As Integer = 0

                        '認証カウンタ　合計カウンタリスト	[0..40]	0..40
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is copied element by element in order. A source list
                        ' with 3 entries is read at indexes 0 to 2, and an empty list gives an
                        ' empty destination list.
                        For intLoopCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' ConvertTypeCounter gets Nothing as dest, so every element added is a
                            ' new object, not one shared with another list.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intLoopCount), Nothing))
                        Next

                        '認証カウンタ　コピーカウンタリスト	[0..40]	0..40
                        .CopyCounterList = New CTypeCounterCollection
                        For intLoopCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intLoopCount), Nothing))
                        Next

                        '認証カウンタ　プリンタカウンタリスト	[0..40]	0..40
                        .PrintCounterList = New CTypeCounterCollection
                        For intLoopCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intLoopCount), Nothing))
                        Next

                        '認証カウンタ　スキャン/FAXカウンタリスト	[0..40]	0..40
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intLoopCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intLoopCount), Nothing))
                        Next

                        '認証カウンタ　合計サイズカウンタリスト	[0..40]	0..40
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intLoopCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intLoopCount), Nothing))
                        Next
                    End With
                End If

                '認証ユーザー設定情報の中に予備項目として追加されている、紐付けレベル設定情報
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Both reference-level values are read from source.AuthUserSetting and written
                    ' to dest.AuthUserSetting, so both objects must exist at this point.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                '紐付けグループ設定情報
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim oReferLicenceGroup As CUserReferLicenceGroup

                    ' Twenty groups numbered 1 to 20 are appended on every call. Add does not
                    ' clear the list, so any groups already in ReferGroupList stay in front of the
                    ' new ones.
                    For intReferGroupNoCount = 1 To 20

                        oReferLicenceGroup = New CUserReferLicenceGroup
                        ' The number becomes a plain string without padding: 1 gives "1" and 20
                        ' gives "20".
                        oReferLicenceGroup.ReferGroupNo = intReferGroupNoCount.ToString

                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next

                End With

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '追加カウンタクリア情報
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証ユーザー設定情報	変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting


            '変換先アイテムがNothingなら新規インスタンスを作成
            If dest Is Nothing Then
                ' dest is ByRef, so a caller that passes a variable also receives the new
                ' instance. ConvertItem passes the literal Nothing and uses only the return value.
                dest = New CAuthUserSetting
            End If

            With dest

                ' Identity, password and track fields are copied as they stand, with no checks or
                ' changes.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' SynchronizedTrack is derived from the TrackName just copied, and TrackID plays
                ' no part. For example, "Sales" gives "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限設定情報
                With .FunctionLimit

                    ' The With blocks in this method write into sub-objects of dest such as
                    ' FunctionLimit and TotalPrint without creating them, so a new
                    ' CAuthUserSetting must already hold them.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint

                    .IsEnableScan = source.FunctionLimit.IsEnableScan

                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend

                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy

                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Print, print-send, scan, copy and fax-send each follow the same rule. An
                    ' enabled function becomes "All" when BulkFunctionConvertTrueIsColor is True
                    ' and "BlackOnly" when it is False, and a disabled one becomes "Off". Example:
                    ' IsEnableCopy True with the option False gives EnableCopy2 = "BlackOnly". Box
                    ' has no three-way value, so only its Boolean is copied.
                    If source.FunctionLimit.IsEnablePrint Then
                        ' Unity変換オプションのカラー設定がTrueならAll
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        ' Unity変換オプションのカラー設定がTrueならAll
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        ' Unity変換オプションのカラー設定がTrueならAll
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        ' Unity変換オプションのカラー設定がTrueならAll
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        ' Unity変換オプションのカラー設定がTrueならAll
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                '印刷枚数制限
                With .TotalPrint
                    ' The limit settings are copied field for field, with no range checks on the
                    ' limit values.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'フルカラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス数量制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both pairs of box-limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' copied as they stand, with no check that they agree.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 機能別カウンタ	変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter


            '変換先アイテムがNothingなら新規インスタンスを作成
            If dest Is Nothing Then
                ' A new counter is created only when dest is Nothing. Otherwise the given object
                ' is overwritten, and the ByRef parameter hands any new instance back to the
                ' caller.
                dest = New CTypeCounter
            End If

            With dest

                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズ別カウンタ	変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter


            '変換先アイテムがNothingなら新規インスタンスを作成
            If dest Is Nothing Then
                ' This works the same way as ConvertTypeCounter: a new object is made when dest is
                ' Nothing, and the given object is overwritten otherwise.
                dest = New CSizeCounter
            End If

            With dest

                ' The size code and the count are copied without change.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
