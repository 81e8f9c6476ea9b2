' Converts user-authentication records from the V34 data objects into their V74 counterparts.
' CreateCollection builds a new V74 collection with one newly created item per source item, while
' MoveCollection writes source items into existing V74 items that are flagged Modified or
' Appended. Both routes go through ConvertItem. ConvertItem fills the authentication settings
' through ConvertAuthUserSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, then maps the edit flag through Common.CCommon.GetEditFlag. oAppOption is
' only passed along until ConvertAuthUserSetting reads it to choose the colour mode of the V74
' function limits.
Namespace V34toV74.UserAuth
Public Class CUser

    ''' <summary>
    ''' V34形式からV74形式へ変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換後データ(V74)</returns>
    ''' <remarks>V34形式からV74形式へ変換する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' 変換後データの生成
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        ' コレクタの1項目ごとに変換を実行する
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
        ' Passing Nothing as dest makes ConvertItem create a new V74 item each time, so the output
        ' keeps the source order and count; a Nothing source item yields Nothing from ConvertItem,
        ' and that is what gets added.
        For Each sourceItem In sourceList
            ' 項目単体の変換を実行する
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        ' An empty sourceList gives an empty but non-Nothing collection.
        Return destList
    End Function

    ''' <summary>
    ''' V34形式からV74形式へ変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="destList">変換先データ</param>
    ''' <param name="intStartIndex">変換先有効データ(Edit or Add)の開始番号</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換先有効データ(Edit or Add)の変換された個数</returns>
    ''' <remarks>V34形式からV74形式へ変換する</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Counts the destination slots actually filled and is the method's result.
        Dim intAddCount As Integer = 0
        ' Grows by one element per qualifying index; it stays Nothing when no slot qualifies,
        ' which is why intListCount is checked before it is ever indexed.
        Dim intIndexList() As Integer = Nothing
        Dim intListCount As Integer = 0
        Dim intCnt As Integer
        Dim intEndIndex As Integer

        ' destList is passed ByRef, but here only its items are changed; the collection reference
        ' itself is never reassigned.
        With destList

            ' Runs only when intStartIndex is below .Count, so with Count 5 a start of 5 or
            ' more changes nothing and returns 0.
            If intStartIndex < .Count Then
                ' 検索開始インデックスが有効数未満の場合

                For intCnt = intStartIndex To .Count - 1
                    ' 有効変数の開始箇所から無効変数の手前までを検索する
                    Select Case .Item(intCnt).EditFlag
                        ' Example: with Count 6 and a start of 2, and flags Appended at 2, some
                        ' other flag at 3, Modified at 4 and another at 5, the collected indices
                        ' are {2, 4} and intListCount ends at 2.
                        Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' 無効変数を検出した場合
                            ' 巡回処理のIndexに反映する
                            ReDim Preserve intIndexList(intListCount)

                            intIndexList(intListCount) = intCnt

                            intListCount += 1
                    End Select
                Next
                ' With no Modified or Appended slot at or after intStartIndex, nothing is
                ' converted and 0 is returned.
                If intListCount > 0 Then
                    ' 変換対象が１件以上の場合

                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                        ' 1件ずつ巡回する
                        Select Case sourceItem.EditFlag
                            ' Add Or Edit
                            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Each source item flagged Edit, Add or Delete takes the next
                                ' collected slot in order. Source items with any other flag
                                ' consume no slot. Qualifying items beyond the last slot are
                                ' not converted.
                                If intAddCount >= intListCount Then Exit For
                                ' The existing V74 item is passed as dest, so ConvertItem
                                ' overwrites it in place and it keeps its position; the returned
                                ' reference is not needed. Continuing the example, source flags
                                ' [Appended, other, Deleted, Modified] send source 0 to index 2
                                ' and source 2 to index 4, then source 3 hits the exit and 2 is
                                ' returned.
                                ConvertItem(sourceItem, .Item(intIndexList(intAddCount)), oAppOption)
                                intAddCount += 1
                        End Select

                    Next

                End If

            End If
        End With

        ' The result never exceeds intListCount, the number of Modified or Appended slots found.
        Return intAddCount

    End Function

    ''' <summary>
    ''' V34形式からV74形式へ単体変換する
    ''' </summary>
    ''' <param name="source">変換元項目データ</param>
    ''' <returns>変換先項目データ(V74)</returns>
    ''' <remarks>V34形式からV74形式へ単体変換する</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        ' 取得元が空の場合はそのまま
        If source Is Nothing Then Return Nothing
        ' 変換先が指定されていない場合は生成する
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

        With dest
            ' 認証情報項目の変換
            If Not source.AuthUserSetting Is Nothing Then
                ' Nothing is passed as dest, so AuthUserSetting is replaced by a newly built
                ' object instead of being merged into the one dest already held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            ' 認証情報項目の変換
            If Not source.UserAuthData Is Nothing Then

                With .UserAuthData
                    ' For "BiometricAuth" none of these fields are copied, and the destination
                    ' UserAuthData keeps its previous or default values.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card auth data is copied inside this branch, so it moves only when
                        ' the source method is not "BiometricAuth".
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With

            End If

            ' カウンタ項目の変換
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object is created, so the counters of a reused dest item are
                ' replaced rather than added to.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    ' Each of the five counter lists is rebuilt in source order, with one new V74
                    ' counter per entry; an empty source list gives an empty destination list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next i

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next i

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next i

                    ' Size counters go through ConvertSizeCounter, which copies the size code in
                    ' place of a counter type.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next i

                End With

            End If

            ' This block and the group block below are not inside a null check, so they need
            ' source.AuthUserSetting and the destination's ReferLicence to be present.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                Dim oReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' Only group numbers are produced, as the strings "1" to "20". No group data is
                ' read from the source, and the 20 entries are appended to whatever ReferGroupList
                ' already holds.
                For intCnt As Integer = 1 To 20
                    oReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferLicenceGroup.ReferGroupNo = intCnt.ToString
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next

            End With

            ' 編集フラグ項目の変換
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' カウンタクリア項目の変換
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' V34形式からV74形式へ単体変換する
    ''' </summary>
    ''' <param name="source">変換元項目データ</param>
    ''' <param name="dest">変換先項目データ(V74)</param>
    ''' <returns>変換先項目データ(V74)</returns>
    ''' <remarks>V34形式からV74形式へ単体変換する</remarks>
    ''' <history>
    ''' V4相違対応 Unity BulkFunction.Color項目の変換
    ''' 項目設定情報のイニシャライズ処理の追加
    ''' </history>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

        ' 項目設定情報のイニシャライズ
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            ' 基本項目の設定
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
            ' SynchronizedTrack is derived rather than copied: "On" when TrackName has text, and
            ' "Off" when it is Nothing or "".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb are copied only as
            ' booleans; the five functions below also get a three-state string.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Each three-state field follows the same rule: a false source flag gives "Off",
                ' and a true one gives "All" or "BlackOnly" depending on
                ' BulkFunctionConvertTrueIsColor. Example: IsEnableCopy True with the option False
                ' gives EnableCopy2 "BlackOnly". oAppOption is read only when the flag is true.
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
            ' The limit blocks from here to the end copy values field by field with no conversion;
            ' each needs the matching source sub-object to be present.
            With .TotalPrint
                '追加
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are carried across, so the
            ' destination keeps whichever pair its consumers read.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        ' Returns the same object held in dest, whether it was supplied by the caller or created
        ' above.
        Return dest
    End Function

    ''' <summary>
    ''' カウンタ項目の変換
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>V34形式からV74形式へ単体変換する</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter,
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        ' Called from ConvertItem with Nothing, so each source entry yields a new counter object.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' Type and count are copied unchanged; no mapping is done between the V34 and V74
            ' counter types.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' カウンタ項目の変換
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>V34形式からV74形式へ単体変換する</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter,
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        ' As in ConvertTypeCounter, a Nothing dest produces a new object and a supplied one is
        ' overwritten.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        With dest
            ' Size code and count are copied as-is, with no translation of size codes.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
