' Converts user-authentication records from the V422 data-object model to the V42 model, either
' into a new list or in place over an existing one. CreateCollection converts every source item
' into a fresh V42 object. MoveCollection picks dest entries at or after a start index whose edit
' flag is Appended or Modified, then overwrites them in order from the source items flagged
' Registered, Appended or Modified. Both routes go through ConvertItem, which hands the settings
' block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Edit flags are translated by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV42.Common
Namespace V422toV42.UserAuth
    ''' <summary>
    ''' ユーザー設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' クラスの新しいインスタンスを初期化します。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

            ' The result always has one entry per source item, in source order, because
            ' ConvertItem returns Nothing only for a Nothing item and that Nothing is still added.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

            ' sourceList must not be Nothing, since For Each over Nothing raises a
            ' NullReferenceException.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V42 object, so no dest
                ' entry shares an object with another list.
                destList.Add(ConvertItem(item, Nothing))
            Next item

            Return destList

        End Function

        ''' <summary>
        ''' リスト内コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <param name="intStartIndex">コピー先開始インデックス</param>
        ''' <returns>コピー件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' In the first loop this variable walks dest indexes, not source indexes.
            Dim sourceIndex As Integer
            ' destIndex counts overwritten dest entries and is also the position in targetIndexes
            ' of the next entry to fill.
            Dim destIndex As Integer : destIndex = 0
            ' Holds the dest indexes that may be overwritten, in ascending order, and grows by one
            ' slot per match.
            Dim targetIndexes() As Integer = Nothing
            Dim counter As Integer : counter = 0

            With destList
                ' The block runs only when at least one dest entry lies at or after the start
                ' index. For example, with Count 5, a start of 3 scans entries 3 and 4, while a
                ' start of 5 scans nothing and returns 0.
                If (intStartIndex <= .Count - 1) Then

                    ' コピー先で変更対象となるインデックス配列を取得する
                    For sourceIndex = intStartIndex To .Count - 1

                        ' The empty Appended and Modified cases fall through to the append step
                        ' below, and every other flag skips the entry.
                        Select Case .Item(sourceIndex).EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                            Case Else
                                Continue For

                        End Select

                        ' ReDim Preserve keeps the earlier slots while adding one, so counter is
                        ' both the new upper bound and the running count. For example, if only
                        ' dest entries 3 and 5 match, targetIndexes becomes {3, 5} and counter 2.
                        ReDim Preserve targetIndexes(counter)
                        targetIndexes(counter) = sourceIndex
                        counter += 1

                    Next sourceIndex

                    ' With no targets nothing is converted and the method returns 0.
                    If (counter > 0) Then

                        ' コピー先のインデックス配列を元に、コピーされる rows数分を変換してコピーする
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo In sourceList

                            ' Only source items flagged Registered, Appended or Modified are
                            ' copied, and any other flag skips the item without using up a target.
                            Select Case sourceItem.EditFlag

                                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

                                Case Else
                                    Continue For

                            End Select

                            ' The n-th qualifying source item overwrites the dest entry at
                            ' targetIndexes(n). Qualifying source items beyond the collected targets
                            ' are not written.
                            If destIndex >= counter Then Exit For
                            ' The existing dest object is passed, so ConvertItem writes into it in
                            ' place and the discarded return value is that same object. With
                            ' targets {3, 5} and source flags Registered, other, Modified, the
                            ' first source item fills dest(3), the third fills dest(5), and the
                            ' method returns 2.
                            ConvertItem(sourceItem, .Item(targetIndexes(destIndex)))
                            destIndex += 1

                        Next

                    End If
                End If
            End With

            ' The returned count never exceeds the number of collected targets.
            Return destIndex

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

            ' A Nothing source leaves dest untouched and returns Nothing.
            If source Is Nothing Then Return Nothing

            ' A Nothing dest gets a new object, which is then the returned result.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

            With dest

                ' Passing Nothing makes ConvertAuthUserSetting build a fresh settings object, so
                ' dest's previous AuthUserSetting is replaced rather than updated. The card data
                ' and refer-licence values written below land on this new object.
                ' ConvertAuthUserSetting reads source members with no Nothing check.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                If source.UserAuthData IsNot Nothing Then
                    ' This writes into dest's existing UserAuthData object rather than replacing
                    ' it.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied; for any other method dest's
                        ' UserAuthData keeps its earlier values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            'カード認証だけコピーする
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData goes onto the settings object built just above, and
                            ' only in the card-auth case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter, dest keeps its AuthCounter.
                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object replaces dest's old one, so the five lists below are
                    ' rebuilt from scratch rather than appended to.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' One loop variable is reused for all five lists and reset by each For
                        ' statement.
                        Dim counter As Integer

                        counter = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' For an empty list the range is 0 to -1 and nothing runs. Each source
                        ' list must exist, because its Count is read directly.
                        For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each entry is converted into a new V42 counter through a Nothing
                            ' dest.
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(counter), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(counter), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(counter), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counter), Nothing))
                        Next

                        ' Size counters use ConvertSizeCounter, which copies the size code instead
                        ' of the counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                        For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counter), Nothing))
                        Next

                    End With

                End If

                '2016.03.31 V4.2 No.7 
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This reads source.AuthUserSetting directly and writes into the settings
                    ' object created at the top of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries, numbered "1" through "20", are appended. No group data
                    ' comes from source, only the numbers.
                    Dim index As Integer = 1
                    Dim grouplist As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Do While index <= 20
                        grouplist = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        grouplist.ReferGroupNo = index.ToString()
                        ' The list belongs to the settings object replaced at the top of this
                        ' method, so repeated calls on the same dest do not pile up extra groups.
                        .ReferGroupList.Add(grouplist)
                        index += 1
                    Loop
                End With

                ' The V422 flag is mapped to its V42 value by CCommon.GetEditFlag rather than
                ' copied directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV42.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' When dest was supplied, this is the same object the caller passed.
            Return dest

        End Function


        ''' <summary>
        ''' 個別設定調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller passing a variable receives the new object in it as well
            ' as in the return value. ConvertItem passes a literal Nothing, so only the return
            ' value carries it.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

            With dest

                ' A field-by-field copy; source and each sub-object read below must not be
                ' Nothing.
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
                ' Nested limit objects are updated member by member inside dest's existing
                ' sub-objects rather than replaced.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    '#403298
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                End With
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
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' unchanged.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' カウンター調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest gets a new counter, and through ByRef the caller's variable receives
            ' it too.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Only the counter type and its count are carried over, and source must not be
                ' Nothing.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' カウンタ調整
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            ' A Nothing dest gets a new size counter, which is also returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' Only the size code and its count are copied.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
