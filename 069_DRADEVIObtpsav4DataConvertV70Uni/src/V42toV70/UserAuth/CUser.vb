' Converts V42 user-authentication records into their V70 form. CreateCollection builds a new V70
' collection item by item. MoveCollection instead writes converted V42 items into existing V70
' entries flagged Appended or Modified, starting from a given index. Both go through ConvertItem,
' which fills one V70 user from the user setting, card data, counters, reference-level settings
' and edit flag, and leaves the nested parts to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. The caller's CAppOption is only read in ConvertAuthUserSetting, where it
' decides how enabled functions map to colour levels.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V42toV70.Common
Namespace V42toV70.UserAuth
    ''' <summary>ユーザー認証情報コレクションのデータ情報新旧変換定義クラス</summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。</summary>
        ''' <param name="sourceList">V42のデータインスタンス</param>
        ''' <returns>V70のデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV70.Device.UserAuth.CUserInfoCollection
            ' Each call starts from an empty collection, so the result gets one entry per source
            ' item, in source order.
            Dim destList As New DataObjectV70.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                '新要素を新リストに追加
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destList
        End Function
        ''' <summary>新コレクションへ旧コレクションのデータ要素を追加します</summary>
        ''' <param name="sourceList">V42のデータインスタンス</param>
        ''' <param name="destList">V70のデータインスタンス</param>
        ''' <returns>追加した項目数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Holds the dest indices found eligible. It stays Nothing until the first match and
            ' grows by one element each time through ReDim Preserve.
            Dim destAddList() As Integer = Nothing
            ' Number of eligible slots recorded in destAddList.
            Dim count As Integer = 0
            Dim index As Integer
            ' Number of slots filled so far, which is also the value returned.
            Dim cnt As Integer = 0

            With destList
                '検索開始位置の指定方法が異なる
                If intStartIndex < .Count Then
                    '追加対象の要素を抽出する
                    For index = intStartIndex To .Count - 1 Step 1
                        ' Only Appended and Modified V70 entries become slots. Entries with any
                        ' other EditFlag are left untouched.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                '追加項目であればインデックスを記憶
                                ReDim Preserve destAddList(count)
                                destAddList(count) = index
                                count += 1
                            Case Else
                        End Select
                    Next
                    With destList
                        '旧から新へ変換を行う
                        If count > 0 Then
                            ' The nth qualifying V42 item goes into the nth recorded slot. V42
                            ' items with any other EditFlag are skipped and use no slot.
                            ' Qualifying V42 items beyond the slots are not written.
                            For Each sourceItem As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                                ' The V42 side also accepts Registered, which the V70 slot scan
                                ' does not.
                                Select Case sourceItem.EditFlag
                                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                        ' Stops once every slot is used, so the return value never
                                        ' exceeds count.
                                        If cnt >= count Then Exit For
                                        ' ConvertItem overwrites the existing V70 entry in place,
                                        ' so its returned reference is not needed. Example: slots
                                        ' {2, 4} and V42 items flagged Registered, other,
                                        ' Appended, Modified. These fill index 2, are skipped,
                                        ' fill index 4, and then the fourth item reaches the Exit
                                        ' For, so 2 is returned.
                                        Call ConvertItem(sourceItem, .Item(destAddList(cnt)), oAppOption)
                                        cnt += 1
                                    Case Else
                                End Select
                            Next
                        End If
                    End With
                End If
            End With

            '追加した数を返す
            Return cnt
        End Function
        ''' <summary>新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。</summary>
        ''' <param name="source">V42のデータインスタンス</param>
        ''' <returns>V70のデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV70.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV70.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves a supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When a dest is supplied, it is updated in place and the same reference is returned.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' The user setting is always rebuilt as a new object that replaces the one dest
                ' held. The card-data step and the refer-licence steps below then write into this
                ' new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the V42 method is exactly "CardAuth". For
                        ' any other method, the V70 UserAuthData fields keep the values they
                        ' already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Read from the V42 user setting and stored on the newly converted V70
                            ' setting. It must run after the AuthUserSetting assignment above,
                            ' since reassigning AuthUserSetting later would drop it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a V42 counter, dest.AuthCounter keeps its current value. With one, a new
                ' V70 counter replaces it.
                If Not source.AuthCounter Is Nothing Then

                    .AuthCounter = New DataObjectV70.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intNest As Integer = 0

                        'TotalCounterList
                        .TotalCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each V42 counter list is copied element by element into a new V70 list,
                        ' keeping the order. For an empty list the bound is Count - 1 = -1, so the
                        ' loop body never runs.
                        For intNest = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intNest), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intNest = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intNest), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intNest = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intNest), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intNest = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intNest), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intNest = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                            ' Size counters use ConvertSizeCounter instead of ConvertTypeCounter,
                            ' but they are built the same way.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intNest), Nothing))
                        Next
                    End With

                End If

                '累計設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Writes into the ReferLicence of the newly converted setting, because
                    ' ConvertAuthUserSetting does not copy ReferLicence itself.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '累計権限グループ設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim unitGroup As DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Group data is not taken from the source. Twenty new groups numbered "1"
                    ' through "20", stored as strings, are appended to the ReferGroupList of the
                    ' new setting.
                    For i As Integer = 1 To 20
                        unitGroup = New DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        unitGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(unitGroup)
                    Next
                End With

                ' Maps the V42 edit flag to its V70 counterpart. On the MoveCollection path, this
                ' replaces the Appended or Modified flag that made the entry a slot.
                .EditFlag = DataConvertV70.UnityToUnity.V42toV70.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With


            Return dest
        End Function
        ''' <summary>新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。</summary>
        ''' <param name="source">V42のデータインスタンス</param>
        ''' <returns>V70のデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a variable holding Nothing also receives the new object.
            ' ConvertItem passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' source must not be Nothing, because its fields and sub-objects are read
                ' directly.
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

                ' Derived from the copied TrackName. For example, "Sales" gives "On", while
                ' Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' Writes into the FunctionLimit already held by dest. The boolean flags are copied
                ' one to one, and five of them also feed the three-state values below.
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
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    'print
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'printsend
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'scan
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'copy
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'FaxSend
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

                ' The limit groups below are copied field by field into the sub-objects already on
                ' dest.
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

                ' IsSend is the only field copied for colour send.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function
        ''' <summary>新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。</summary>
        ''' <param name="source">V42のデータインスタンス</param>
        ''' <returns>V70のデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' A supplied dest is overwritten in place. Nothing gets a new counter, which is also
            ' written back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。</summary>
        ''' <param name="source">V42のデータインスタンス</param>
        ''' <returns>V70のデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, with SizeCode in place of CounterType.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
