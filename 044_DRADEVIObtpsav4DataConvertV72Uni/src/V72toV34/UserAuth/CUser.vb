' Converts user authentication records from the V72 data objects into the V34 ones.
' CreateCollection builds a fresh collection, while MoveCollection overwrites pending entries of
' an existing V34 collection. Both pass each record through ConvertItem, which hands the settings
' block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption value is passed down only to decide how a "BlackOnly" job
' permission maps onto the V34 yes/no flags. Each converter fills a supplied destination object in
' place, or creates one when given Nothing, and returns it.
Namespace V72toV34.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Adds one converted item per source item, in source order, so an empty source gives an
        ''' empty collection. A Nothing source item adds Nothing, because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV34.Device.UserAuth.CUserInfoCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites, in place, the V34 entries at or after intStartIndex whose flag is Appended
        ''' or Modified, and returns how many were overwritten. Only the items change; destList
        ''' itself is never replaced. Entries with other flags, and entries before intStartIndex,
        ''' are left as they are. The result is 0 when intStartIndex is past the end or no entry
        ''' qualifies.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim moveIndex() As Integer = Nothing
            Dim moveCount As Integer = 0
            Dim count As Integer = 0
            Dim targetList As DataObjectV34.Device.UserAuth.CUserInfoCollection
            targetList = destList
            ' The test includes the last position Count - 1. With Count = 5, a start of 4 still
            ' examines that last entry.
            If intStartIndex <= targetList.Count - 1 Then
                For index As Integer = intStartIndex To targetList.Count - 1
                    Select Case targetList(index).EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows one slot per match, so moveIndex holds the
                            ' qualifying positions in ascending order. Example: start 2, with
                            ' entries 2 and 4 Appended or Modified and entry 3 neither, gives
                            ' moveIndex = {2, 4} and moveCount 2.
                            ReDim Preserve moveIndex(moveCount)
                            moveIndex(moveCount) = index
                            moveCount += 1
                    End Select
                Next
                If moveCount > 0 Then
                    'データの書き換えを行う
                    For Each userInfo As DataObjectV72.Device.UserAuth.CUserInfo In sourceList

                        ' Source items are paired with the collected positions by order only. The
                        ' n-th NoChange, Added or Changed source item overwrites the entry at
                        ' moveIndex(n); items beyond moveCount are not written.
                        Select Case userInfo.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed
                                ' Stops once every collected position is filled. With moveCount 2
                                ' and three qualifying source items, the third is not converted
                                ' and 2 is returned. With fewer qualifying source items than
                                ' positions, the remaining positions keep their old contents and
                                ' the smaller number is returned.
                                If count >= moveCount Then Exit For
                                ' The existing entry is passed as dest so it is updated rather
                                ' than replaced; the return value is not needed.
                                ConvertItem(userInfo, targetList.Item(moveIndex(count)), oAppOption)
                                count += 1
                        End Select
                    Next
                End If
            End If

            targetList = Nothing

            Return count
        End Function

        ''' <summary>
        ''' ユーザー情報をV72からV34に変換する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CUserInfo
            With dest
                ' Because Nothing is passed as dest, AuthUserSetting is always replaced by a new
                ' object, and any settings already on a reused dest are dropped. This must run
                ' before the CardAuthData assignment below, which writes into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' Auth data is copied only when the source method is exactly "CardAuth". For any
                ' other method, or when the source has none, dest keeps whatever UserAuthData it
                ' already holds. The inner With assumes dest.UserAuthData already exists.
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Written through dest explicitly, because inside With .UserAuthData a
                            ' leading dot would refer to the auth data object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has counters, a new counter object replaces the one on dest;
                ' otherwise dest's counter is left as it was. Each of the five lists is rebuilt
                ' from empty, keeping the source order and count, and every source list must be
                ' non-Nothing.
                If Not (source.AuthCounter Is Nothing) Then
                    .AuthCounter = New DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'TotalCounterListの作成
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounterListの作成
                        .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounterListの作成
                        .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounterListの作成
                        .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'TotalSizeCounterListの作成
                        .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Only the level part of the refer licence comes from the source; the group part
                ' is built below without reading the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceGroup As DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty groups numbered "1" to "20" as strings, with only the number
                    ' set. They go onto whatever list the new AuthUserSetting starts with.
                    For i As Integer = 1 To 20
                        referLicenceGroup = New DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceGroup.ReferGroupNo = i.ToString()

                        .ReferGroupList.Add(referLicenceGroup)
                    Next
                End With
                ' The flag is translated through CCommon.GetEditFlag rather than assigned
                ' directly, because the V72 and V34 enums name their values differently
                ' (Registered, Added and Changed versus Appended and Modified).
                .EditFlag = DataConvertV72.UnityToUnity.V72toV34.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller variable holding Nothing also receives the created
        ''' object. The fields are copied one to one first. Several job permissions and the send and
        ''' print flags are then overridden further down, so their final values come from the later
        ''' block.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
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
                .IconID = source.IconID

                With .TotalPrint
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

                With .FunctionLimit
                    ' The print, scan, print-send, copy and fax-send flags copied here are
                    ' overwritten by the string mapping below. Only the box, manual address input
                    ' and scan-to-USB flags keep the source values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With
                With source.FunctionLimit
                    '個別カラー設定
                    'EnablePrint2(ジョブ種類別-印刷ジョブ) [ Disable, BlackOnly, All ] -> IsEnablePrint[ false, true ]
                    '   true, trueの組み合わせは無い
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    '   EnablePrintSend2(ジョブ種類別-送信ジョブ印刷) [ Disable, BlackOnly, All ] -> IsEnablePrintSend[ false, true ]
                    '   true, trueの組み合わせは無い
                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    '   EnableCopy2(ジョブ種類別-コピージョブ) [ Disable, BlackOnly, All ] -> IsEnableCopy[ false, true ]
                    '   true, trueの組み合わせは無い
                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    '   EnableScan2(ジョブ種類別-スキャンジョブ) [ Disable, BlackOnly, All ] -> IsEnableScan[ false, true ]
                    '   true, trueの組み合わせは無い
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    '   EnableFaxSend2(ジョブ種類別-FAXジョブ) [ Disable, BlackOnly, All ] -> IsEnableFaxSend[ false, true ]
                    '   true, trueの組み合わせは無い
                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                    ' These three flags are set to True regardless of the source values copied
                    ' above, so the source's ColorSend.IsSend, ColorPrint.IsPrint and
                    ' BwPrint.IsPrint never reach the output.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

                ' IsLimitOn/Limit and LimitOn/LimitValue are copied as two separate pairs, with no
                ' check that they agree.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count; source must not be Nothing. It is called once per
        ''' element of each type counter list.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into a new or supplied V34 size counter; source must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
