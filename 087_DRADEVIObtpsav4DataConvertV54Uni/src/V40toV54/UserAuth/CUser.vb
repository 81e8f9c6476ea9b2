' Converts user authentication records from the V40 data objects to the V54 ones, either into a
' new V54 collection or into selected slots of an existing one. CreateCollection and
' MoveCollection hand each item to ConvertItem. ConvertItem rebuilds the user's setting with
' ConvertAuthUserSetting and copies the stored authentication data. It also rebuilds the counter
' lists through ConvertTypeCounter and ConvertSizeCounter and appends twenty numbered refer
' groups. The CAppOption passed down decides whether an enabled V40 function becomes All or
' BlackOnly in the V54 color-mode fields. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V40toV54.Common

Namespace V40toV54.UserAuth
    Public Class CUser
        '-------------------------------------------------------------------------------
        ' <summary>
        '     データコレクション作成</summary>
        ' <param name="sourceList">変換元リスト</param>
        ' <returns>変換先リスト</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection

            Dim destList As New CUserInfoCollection()

            For Each item As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                ' oAppOption is passed on unchanged. A Nothing source item yields a Nothing entry
                ' because ConvertItem returns Nothing for it, so the result has one entry per
                ' source item.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function

        '-------------------------------------------------------------------------------
        ' <summary>
        '     データコレクション移送</summary>
        ' <param name="sourceList">変換元リスト</param>
        ' <param name="destList">変換先リスト</param>
        ' <param name="intStartIndex">開始番号</param>
        ' <returns>移送件数</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption) As Integer

            ' Returns how many source items were written into existing destination slots. The
            ' collection is changed only through its items and is never replaced, even though
            ' destList is ByRef.
            Dim i As Integer
            ' Counts the collected target slots and also gives the next free position in
            ' intDestIndex.
            Dim intMaxDestIndex As Integer
            ' Stays Nothing when no slot qualifies, and it is only indexed after intMaxDestIndex
            ' is checked to be above zero.
            Dim intDestIndex() As Integer = Nothing
            Dim intIndex As Integer
            Dim intCount As Integer

            ' 移送先配列作成
            intMaxDestIndex = 0
            ' Serves both as the cursor into intDestIndex and, when returned, as the number of
            ' items moved.
            intIndex = 0
            With destList
                ' Only destination entries from intStartIndex onward that are flagged Add or Edit
                ' are collected as targets. For example, with Count 5, start 1 and flags Add,
                ' None, Edit, Add at indexes 1 to 4, the targets are 1, 3 and 4. When
                ' intStartIndex is Count or greater, no targets are collected and nothing is
                ' moved.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one element per match and
                                ' keeps earlier entries, so it ends with intMaxDestIndex slot
                                ' indexes in ascending order.
                                ReDim Preserve intDestIndex(intMaxDestIndex)
                                intDestIndex(intMaxDestIndex) = i
                                intMaxDestIndex += 1
                        End Select
                    Next i
                End If

                ' 移送
                If intMaxDestIndex > 0 Then
                    For Each objItem As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                        Select Case objItem.EditFlag
                            ' Source items flagged Appended, Modified or Deleted each take the
                            ' next target slot in source order; items with any other flag are
                            ' skipped and use no slot. Continuing the example above with targets
                            ' 1, 3 and 4, take source flags Deleted, some other flag, then
                            ' Appended. Slot 1 gets the first item and slot 3 the third, slot 4
                            ' keeps its data, and 2 is returned.
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops as soon as every target slot is used, so surplus source
                                ' items are ignored and intDestIndex is never read past its end.
                                If intIndex >= intMaxDestIndex Then Exit For
                                ' The existing destination item is passed as dest, so ConvertItem
                                ' fills it in place and the returned reference is not needed.
                                ConvertItem(objItem, .Item(intDestIndex(intIndex)), oAppOption)
                                intIndex += 1
                        End Select
                    Next
                End If
            End With
            Return intIndex
        End Function

        '-------------------------------------------------------------------------------
        ' <summary>
        '     アイテムコンバート</summary>
        ' <param name="source">変換元</param>
        ' <param name="dest">変換先</param>
        ' <returns>変換先</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) As CUserInfo

            ' A Nothing source returns Nothing without touching dest. Otherwise dest, or a new
            ' CUserInfo when dest is Nothing, is filled and returned.
            If (source Is Nothing) Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            Dim i As Integer
            Dim intListCount As Integer
            Dim oUserReferLicenceGroup As CUserReferLicenceGroup

            With dest
                '認証ユーザー登録有無対応
                If (Not source.AuthUserSetting Is Nothing) Then
                    ' Nothing is passed as the target, so ConvertAuthUserSetting builds a new
                    ' setting and the one dest held before is dropped. Without a source setting,
                    ' dest keeps its own.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '認証データを保持する場合
                If Not source.UserAuthData Is Nothing Then
                    ' dest.UserAuthData is written into but not created here, so the V54 object
                    ' must already hold one.
                    With .UserAuthData
                        ' Data for the BiometricAuth method is not carried over. None of these
                        ' fields, nor the card data, are copied, and dest keeps whatever it had
                        ' for them.
                        If (source.UserAuthData.DeviceAuthMethod <> "BiometricAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Must run after the setting is replaced above, because
                            ' ConvertAuthUserSetting does not copy CardAuthData; if assigned
                            ' earlier, the value would be lost along with the old object. It reads
                            ' source.AuthUserSetting directly, so the source must have a setting
                            ' whenever it has auth data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' 認証カウンタ設定
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object and new lists are built, so no earlier counter entries
                    ' remain; without a source counter, dest keeps the counter it had.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' トータルカウンターリスト
                        i = 0
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is converted element by element in index order, so the
                        ' destination lists match the source lists in order and length.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ' Copyカウンターリスト
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ' Printカウンターリスト
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ' Scan、FAXカウンターリスト
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' トータルサイズカウンターリスト
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If


                ' The refer-level values are read from source.AuthUserSetting without a Nothing
                ' check, so reaching this step requires the source to carry a setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    '通常グループの設定
                    For intListCount = 1 To 20
                        oUserReferLicenceGroup = New CUserReferLicenceGroup
                        oUserReferLicenceGroup.ReferGroupNo = intListCount.ToString()
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With

                ' Mapped through CCommon.GetEditFlag rather than assigned directly, because the
                ' V40 and V54 edit flags are separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        ' <summary>
        '     ユーザー認証設定コンバート</summary>
        ' <param name="source">変換元</param>
        ' <param name="dest">変換先</param>
        ' <returns>変換先</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As CAuthUserSetting
            ' Builds the V54 user setting from the V40 one and returns it. When dest is Nothing a
            ' new object is created, and because dest is ByRef the caller's variable then points
            ' at it. source must not be Nothing. Nested parts such as FunctionLimit, TotalPrint
            ' and BoxNumberLimit are written into but not created here.
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
            End If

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
                'トラック名に値が存在したら，同期にチェックを入れる.
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' アクセス制限
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb are copied as
                    ' they are and have no derived color-mode field.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '------------------------------------バージョン20追加項目コンバート------------------------
                    If (source.FunctionLimit.IsEnablePrint) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableScan) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableCopy) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                    '-----------------------------------------------------------------------------------------------
                End With

                ' 総印刷制限設定
                With .TotalPrint
                    ' Unlike the track conversion, these print and send settings are only copied
                    ' and do not feed the color-mode fields, which depend solely on FunctionLimit
                    ' and the option.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' モノクロ印刷制限設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' カラー印刷制限設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信設定
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' ユーザーBOX制限設定
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        '-------------------------------------------------------------------------------
        ' <summary>
        '     タイプカウンタコンバート</summary>
        ' <param name="source">変換元</param>
        ' <param name="dest">変換先</param>
        ' <returns>変換先</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' Copies the counter type and count into dest, creating dest when it is Nothing. The
            ' source members are read directly, so source must not be Nothing. This is the same
            ' copy that CTrack.ConvertTypeCounter makes.
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '-------------------------------------------------------------------------------
        ' <summary>
        '     サイズカウンタコンバート</summary>
        ' <param name="source">変換元</param>
        ' <param name="dest">変換先</param>
        ' <returns>変換先</returns>
        ' <remarks></remarks>
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Copies the size code and count into dest, creating dest when it is Nothing. source
            ' must not be Nothing. This is the same copy that CTrack.ConvertSizeCounter makes.
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
