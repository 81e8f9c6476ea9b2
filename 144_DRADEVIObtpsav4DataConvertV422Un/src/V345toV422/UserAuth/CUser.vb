' Builds V422 user-authentication records from V345 ones by copying fields directly.
' CreateCollection converts every source user into a new list. MoveCollection instead writes
' source users into existing destination entries that are flagged as appended. Both go through
' ConvertItem, which builds the general user setting with ConvertAuthUserSetting, copies
' card-authentication data and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. It then fills the view-permission settings and maps the edit flag. The
' helpers fill an existing destination in place, or create one when given Nothing.
Namespace V345toV422.UserAuth

#Region "CUser"
    Public Class CUser

        ''' <summary>
        ''' Each source item is converted into a fresh V422 object, so the result has the same count
        ''' and order as sourceList. A Nothing entry yields a Nothing entry, because ConvertItem
        ''' returns Nothing for it. sourceList itself must not be Nothing, as For Each over Nothing
        ''' throws NullReferenceException.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Example: destList has 6 items,
        ''' intStartIndex is 2, and items 3 and 5 are Appended, so the recorded slots are 3 and 5.
        ''' If the source flags run Registered, another flag, Modified, Registered, the first item
        ''' goes to slot 3, the second is skipped and the third goes to slot 5. The loop then stops
        ''' and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            Dim intModifiedItemCount As Integer
            ' Holds the destination indices of qualifying entries; it stays unallocated until the
            ' first match, which is why it is only read when intModifiedItemCount is above 0.
            Dim intModifiedItemIndex() As Integer
            intModifiedItemCount = 0
            'NEW,DELLとAdrStoreで修正されたアイテムをリストアップ
            Dim intCount As Integer = 0
            With destList
                ' The scan runs only when intStartIndex is at or below the last index. For example, with
                ' Count 5, a start index of 5 or more does nothing and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                  DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve grows the array by one slot per match while
                                ' keeping the earlier indices, so after n matches it has exactly n
                                ' elements.
                                ReDim Preserve intModifiedItemIndex(intModifiedItemCount)
                                intModifiedItemIndex(intModifiedItemCount) = i
                                intModifiedItemCount += 1
                        End Select
                    Next
                    '登録されているデータのみを移送対象とする
                    If intModifiedItemCount > 0 Then
                        ' Qualifying source items are paired in order with the recorded
                        ' destination slots: the first qualifying source item goes to the first
                        ' recorded index, and so on. Qualifying source items beyond the recorded
                        ' slots are not written.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops before intCount would index past the recorded slots.
                                    If intCount >= intModifiedItemCount Then Exit For
                                    ' The return value is ignored because the existing destination
                                    ' item is filled in place; ConvertItem only creates a new
                                    ' object when dest is Nothing.
                                    ConvertItem(sourceItem, .Item(intModifiedItemIndex(intCount)))
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest (creating it when Nothing)
        ''' and returns it. dest is ByVal, so a newly created object reaches the caller only through
        ''' the return value. source.AuthUserSetting is read without a check, so it must be
        ''' non-null.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo, _
                                                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo) _
                                                                                        As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            With dest
                ' AuthUserSetting is always replaced by a newly built object, so anything the
                ' existing dest held there is discarded before the card data and view settings
                ' below are written into the new one.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing) '認証ユーザー一般設定
                ' dest.UserAuthData is never assigned in this method, so it must already exist on
                ' dest. Only card authentication is copied into it; for any other DeviceAuthMethod
                ' its fields keep their previous values.
                If Not source.UserAuthData Is Nothing Then
                    'ユーザー情報
                    With (.UserAuthData)
                        'カード認証
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            ' The card data is also written into the AuthUserSetting built above,
                            ' so this block has to run after that assignment.
                            .CardType = source.UserAuthData.CardType
                            'カード登録用にも反映
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Counters are converted only when the source has an AuthCounter. Without one,
                ' dest.AuthCounter is left untouched.
                If Not source.AuthCounter Is Nothing Then
                    'カウント情報
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    ' A new AuthCounter replaces any existing one. Each list below starts empty
                    ' and receives one newly created counter per source entry, in the same order;
                    ' for example, a TotalCounterList of 3 items yields 3 new items. Every source
                    ' list must be non-null, since its Count is read directly.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim Count As Integer = 0
                        '■1.OEMカウンター
                        '■1.1　合計
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Count = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(Count), Nothing))
                        Next
                        '■1.2　コピー
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Count = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(Count), Nothing))
                        Next
                        '■1.3　プリント
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Count = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(Count), Nothing))
                        Next
                        '■1.4　ファクス、スキャン
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For Count = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(Count), Nothing))
                        Next
                        '■2　総枚数
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For Count = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(Count), Nothing))
                        Next
                    End With
                End If

                '閲覧権限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These view settings are read from the source's AuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    ' Together with the line above, this carries the view level over here because
                    ' ConvertAuthUserSetting does not copy ReferLicence.
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '閲覧権限_閲覧グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim GroupCount As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Source group settings are not copied: twenty groups numbered "1" to "20",
                    ' stored as strings, are appended to the destination ReferGroupList on each
                    ' call.
                    For i = 1 To 20
                        GroupCount = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        GroupCount.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(GroupCount)
                    Next
                End With
                ' The edit flag is translated by the V422 common helper rather than assigned
                ' directly, since the V345 and V422 edit-flag enums are different types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V345toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a Nothing variable passed in is set to the new object. Neither source
        ''' nor its sub-objects (FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' BoxNumberLimit) are checked for Nothing. The matching sub-objects on dest are written
        ''' through rather than created, so they must already exist.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                '認証ユーザー一般設定
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                'Function
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With
                '総印刷枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロ印刷枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信可否
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '外部ボックス数制限
                With .BoxNumberLimit
                    ' Both pairs of box-limit fields, IsLimitOn with Limit and LimitOn with
                    ' LimitValue, are copied as they stand.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            ConvertAuthUserSetting = dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing;
        ''' ConvertSizeCounter below does the same with the size code and count.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter _
                                                                ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            ConvertTypeCounter = dest
        End Function
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter _
                                                        ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            ConvertSizeCounter = dest
        End Function

    End Class
#End Region


End Namespace
