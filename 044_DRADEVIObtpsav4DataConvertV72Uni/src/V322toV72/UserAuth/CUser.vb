' Converts user authentication records from the V322 data model into the V72 model, either into a
' new collection or over existing V72 entries. CreateCollection and MoveCollection both hand each
' user to ConvertItem. ConvertItem builds or fills a V72 CUserInfo, passes the settings block to
' ConvertAuthUserSetting and passes each page counter to ConvertTypeCounter or ConvertSizeCounter.
' The CAppOption given at the top is passed down unchanged and decides the colour mode of enabled
' functions. Each helper creates its destination only when given Nothing; otherwise it writes into
' the object it was given.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V322toV72.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts each source user in enumeration order into a fresh V72 item and appends it, so
        ''' the result has the same count and order as sourceList. An empty source gives an empty
        ''' collection. Because ConvertItem returns Nothing for a Nothing source item, such an item
        ''' becomes a Nothing entry rather than being skipped.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption _
                                                ) As V72.Device.UserAuth.CUserInfoCollection

            Dim tmpList As New V72.Device.UserAuth.CUserInfoCollection

            Dim tmpData As V322.Device.UserAuth.CUserInfo
            For Each tmpData In sourceList
                tmpList.Add(ConvertItem(tmpData, Nothing, oAppOption))
            Next
            Return tmpList
        End Function

        ''' <summary>
        ''' Writes converted source users over existing destination entries instead of adding new
        ''' ones, and returns how many were written. Targets are destination entries at or after
        ''' intStartIndex whose flag is Appended or Modified. They are filled in ascending index
        ''' order by source users flagged Deleted, Registered or Modified, taken in source order.
        ''' Example: Count 5, start 2, entries 2 and 4 flagged gives targets {2, 4}. Three
        ''' qualifying source users then fill entries 2 and 4, the third is dropped, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V72.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption _
                                              ) As Integer

            Dim tmpData As V322.Device.UserAuth.CUserInfo
            ' Positions of target entries in destList; the array grows by one per match, so its
            ' length always equals intEditCount.
            Dim tmpIndexes() As Integer = Nothing
            Dim intEditCount As Integer = 0
            Dim intProcCount As Integer = 0

            With destList

                ' When the start index is beyond the last entry, nothing is moved
                ' and 0 is returned.
                If intStartIndex >= .Count Then Return intProcCount

                ' First pass only collects targets, so the second pass knows how many slots exist
                ' before any data is written.
                For intCnt As Integer = intStartIndex To .Count - 1
                    Select Case .Item(intCnt).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            'ここの処理でsourceList.Count分のIndexesを用意する
                            ReDim Preserve tmpIndexes(intEditCount)
                            tmpIndexes(intEditCount) = intCnt
                            intEditCount += 1
                    End Select
                Next

                ' With no target slot, no source user can be placed, so 0 is returned without
                ' reading sourceList.
                If intEditCount <= 0 Then
                    Return intProcCount
                End If

                For Each tmpData In sourceList
                    Select Case tmpData.EditFlag
                        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Stops once every target slot is used; any remaining qualifying
                            ' source users are left unconverted and not counted.
                            If intProcCount >= intEditCount Then Exit For
                            ' The existing entry is passed as dest, so ConvertItem updates that
                            ' object in place and its return value is not needed.
                            ConvertItem(tmpData, .Item(tmpIndexes(intProcCount)), oAppOption)
                            intProcCount += 1
                    End Select
                Next
            End With
            Return intProcCount
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, allocating a new V72 CUserInfo only when dest is
        ''' Nothing. A Nothing source returns Nothing without touching dest. When source has a
        ''' settings block, dest receives a newly built one instead of a merge into its own.
        ''' Authentication data, counters, refer level and edit flag are written into dest's fields.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CUserInfo, _
                                           ByVal dest As V72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption _
                                           ) As V72.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New V72.Device.UserAuth.CUserInfo()
            End If
            With dest
                '照合情報
                If Not source.AuthUserSetting Is Nothing Then _
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                '認証情報
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Biometric credentials are not carried over: for that method, dest keeps
                        ' whatever authentication and card data it already had. Otherwise the
                        ' fields are copied into dest's existing UserAuthData object. The card
                        ' data goes into the settings block assigned just above, so both
                        ' source.AuthUserSetting and dest.AuthUserSetting are expected to be set
                        ' here.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                '認証カウンター
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any counter dest held, so the lists are
                    ' rebuilt rather than merged. Each element is converted one by one, so the V72
                    ' lists hold V72 counter objects in the source order. An empty source list
                    ' yields an empty V72 list.
                    .AuthCounter = New V72.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intCnt As Integer = 0
                        '合計ページ数リスト
                        .TotalCounterList = New V72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next
                        'コピーページ数リスト
                        .CopyCounterList = New V72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next
                        'プリントページ数リスト
                        .PrintCounterList = New V72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next
                        'スキャン/ファクスページ数リスト
                        .ScanFaxCounterList = New V72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next
                        '合計用紙枚数リスト
                        .TotalSizeCounterList = New V72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If
                ' 参照権限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is read from source.AuthUserSetting without a null check, so
                    ' a source user reaching this point needs that settings object.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Group entries are not taken from source: twenty entries numbered "1" to "20"
                    ' as strings are appended to whatever the list already holds, on every call.
                    For intGroupIndex As Integer = 1 To 20
                        Dim tmpValue As New V72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        tmpValue.ReferGroupNo = intGroupIndex.ToString()
                        .ReferGroupList.Add(tmpValue)
                    Next
                End With
                ' The V322 edit flag goes through the shared common mapper instead of a plain
                ' copy, because the two versions use separate enum types.
                .EditFlag = V322toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies account, tracking, function-limit and quota settings into dest, creating it only
        ''' when dest is Nothing. Because dest is ByRef, a newly created object also reaches the
        ''' caller's variable. Sub-objects such as FunctionLimit, TotalPrint and BoxNumberLimit are
        ''' written in place, not created here, so dest must already carry them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByRef dest As V72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByVal oAppOption As CAppOption _
                                                     ) As V72.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New V72.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' Tests the TrackName just copied from source: Nothing or empty gives "Off", and
                ' any other text gives "On".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '機能制限（チェックのオンオフはV2でもV3でも共通）
                With .FunctionLimit
                    ' The plain on/off flags carry over unchanged. Five functions below also get a
                    ' three-way string value: "Off" when disabled, otherwise "All" or "BlackOnly"
                    ' depending on BulkFunctionConvertTrueIsColor. Example: IsEnableCopy True with
                    ' the option False gives EnableCopy2 "BlackOnly". Box, manual address input
                    ' and scan-to-USB get no such value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '機能制限値（機能制限のオンオフによって処理が変わる）
                    If source.FunctionLimit.IsEnablePrint Then
                        '印刷
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"   'フルカラー
                        Else
                            .EnablePrint2 = "BlackOnly"   'ブラックのみ
                        End If
                    Else
                        '印刷
                        .EnablePrint2 = "Off"   'オフ
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        'プリントボックス/ユーザーボックスへの印刷
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"   'フルカラー
                        Else
                            .EnablePrintSend2 = "BlackOnly"   'ブラックのみ
                        End If
                    Else
                        'プリントボックス/ユーザーボックスへの印刷
                        .EnablePrintSend2 = "Off"   'オフ
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        'スキャン
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"   'フルカラー
                        Else
                            .EnableScan2 = "BlackOnly"   'ブラックのみ
                        End If
                    Else
                        'スキャン
                        .EnableScan2 = "Off"   'オフ
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        'コピー
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"   'フルカラー
                        Else
                            .EnableCopy2 = "BlackOnly"   'ブラックのみ
                        End If
                    Else
                        'コピー
                        .EnableCopy2 = "Off"   'オフ
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        'Faxの送信
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"   'フルカラー
                        Else
                            .EnableFaxSend2 = "BlackOnly"   'ブラックのみ
                        End If
                    Else
                        'Faxの送信
                        .EnableFaxSend2 = "Off"   'オフ
                    End If
                End With

                '総印刷枚数制限
                With .TotalPrint
                    ' Quota values are copied as they are, with no range check or unit conversion
                    ' between the two versions.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロ印刷制限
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
                'フルカラー送信制限
                .ColorSend.IsSend = source.ColorSend.IsSend
                '作成可能ボックス数制限
                With .BoxNumberLimit
                    ' The four box-limit fields are copied independently; this code does not keep
                    ' IsLimitOn and LimitOn, or Limit and LimitValue, consistent with each other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest only when it is Nothing.
        ''' ConvertItem passes Nothing and uses the return value, so each call there yields a new
        ''' object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V72.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As V72.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New V72.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by paper size code instead of counter
        ''' type. source is dereferenced directly, so it must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter, _
                                         ByRef dest As V72.Device.UserAuth.Parameter.CSizeCounter _
                                         ) As V72.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New V72.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
