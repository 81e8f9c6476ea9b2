' Converts V65 user-authentication records into their V62 counterparts, either building a new V62
' collection or overwriting reusable slots of an existing one. CreateCollection and MoveCollection
' both pass each source user to ConvertItem. ConvertItem fills a V62 user field by field and hands
' nested parts to ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. The
' CAppOption given at the top is passed down unchanged and is read only when the print-related
' function limits are converted. Every converter accepts a Nothing destination and then creates
' the object, so the same code serves both building and in-place overwriting.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V65toV62.UserAuth

    ''' <summary>
    ''' Every member is Shared and the class has no fields, so conversions keep no state between
    ''' calls.
    ''' </summary>
    Public Class CUser
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV62.Device.UserAuth.CUserInfoCollection
            ' The result is always a new collection and sourceList is only read; one entry is
            ' added per source item, in source order.
            Dim destList As New DataObjectV62.Device.UserAuth.CUserInfoCollection
            Dim item As DataObjectV65.Device.UserAuth.CUserInfo
            For Each item In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V62 user; a Nothing
                ' source item comes back as Nothing and is added as such, which keeps positions
                ' aligned with the source.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            Dim i%
            ' Indices of destination slots that may be reused, grown one element at a time;
            ' intEditIndexCnt1 holds how many are filled.
            Dim intEditIndex1%() = Nothing
            Dim intEditIndexCnt1% = 0
            ' Cursor into intEditIndex1 and also the result: the number of slots overwritten so
            ' far.
            Dim intEditIndex2% = 0

            Dim EditItem As DataObjectV65.Device.UserAuth.CUserInfo

            With destList
                ' Nothing is done and 0 is returned unless intStartIndex is at or below the last
                ' index, so a start beyond the final slot changes no slot.
                If intStartIndex <= .Count - 1 Then
                    ' First pass: collects, in ascending order, the indices from intStartIndex
                    ' onward whose V62 flag is Deleted or Registered; any other flag skips the
                    ' slot via Continue For.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve grows the array by one for each qualifying slot and keeps
                        ' the indices already stored.
                        ReDim Preserve intEditIndex1(intEditIndexCnt1)
                        intEditIndex1(intEditIndexCnt1) = i
                        intEditIndexCnt1 += 1
                    Next
                    If intEditIndexCnt1 > 0 Then
                        ' Second pass: walks the source in order and writes each matching item
                        ' into the next collected slot. Example: dest has 5 items, intStartIndex
                        ' is 1, flags at 1..4 are Registered, other, Deleted, Registered, so slots
                        ' 1, 3 and 4 are collected; source flags Appended, other, Registered,
                        ' Appended, Appended put the first three matching items into slots 1, 3
                        ' and 4, the fifth reaches Exit For, and 3 is returned.
                        For Each EditItem In sourceList
                            Select Case EditItem.EditFlag
                                ' Only Registered and Appended source items are written; any other
                                ' flag leaves the item unused and consumes no slot.
                                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Overwrites the next collected slot in place, so the return
                                    ' value of ConvertItem is not needed here. Once every
                                    ' collected slot is used, the loop stops and the remaining
                                    ' source items flagged NONE, ADD_ONLY or EDIT_ONLY are left.
                                    If intEditIndex2 >= intEditIndexCnt1 Then Exit For
                                    ConvertItem(EditItem, .Item(intEditIndex1(intEditIndex2)), oAppOption)
                                    intEditIndex2 += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' destList's Count never changes here, because slots are only overwritten. The result
            ' is 0 when intStartIndex is past the end, no slot qualified, or no source item
            ' matched, and it never exceeds intEditIndexCnt1.
            Return intEditIndex2
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV62.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV62.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing without touching dest, even when dest was supplied.
            If source Is Nothing Then Return Nothing
            ' When dest is supplied, that existing object is overwritten in place, which is how
            ' MoveCollection reuses slots.
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.CUserInfo

            With dest
                ' ConvertAuthUserSetting receives Nothing, so it builds a new setting object and
                ' any AuthUserSetting already on a reused dest is replaced. This must come before
                ' the card branch below, which writes CardAuthData into that new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証データ
                If source.UserAuthData Is Nothing = False Then
                    With .UserAuthData
                        ' Only card authentication is carried over; for any other
                        ' DeviceAuthMethod, or when source.UserAuthData is Nothing,
                        ' dest.UserAuthData keeps whatever it already held.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' ConvertAuthUserSetting does not copy CardAuthData, so it is
                                ' filled here, and only for card users.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            Case Else
                        End Select
                    End With
                End If
                '
                '各度数
                '各度数を設定
                If source.AuthCounter Is Nothing = False Then
                    Dim lngLicenceGroupLoopCnt% '各度数制限のライセンスグループ名の数分のカウンタ
                    ' A new counter object replaces any existing one and each list below is
                    ' rebuilt from empty, so a reused dest keeps no old counter entries; when
                    ' source.AuthCounter is Nothing, dest's counters are left as they were.
                    .AuthCounter = New DataObjectV62.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'トータルカウンタ(列挙型のタイプ毎にカウンタ値を保持)
                        lngLicenceGroupLoopCnt = 0
                        .TotalCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngLicenceGroupLoopCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each entry goes through ConvertTypeCounter with a Nothing dest, so
                            ' the V62 list holds new objects in source order; a source list with
                            ' Count 0 gives an empty list.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(lngLicenceGroupLoopCnt), Nothing))
                        Next
                        'コピーカウンタ(列挙型のタイプ毎にカウンタ値を保持)
                        .CopyCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngLicenceGroupLoopCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(lngLicenceGroupLoopCnt), Nothing))
                        Next
                        'プリントカウンタ(列挙型のタイプ毎にカウンタ値を保持)
                        .PrintCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngLicenceGroupLoopCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(lngLicenceGroupLoopCnt), Nothing))
                        Next
                        'スキャン／ファックスカウンタ(列挙型のタイプ毎にカウンタ値を保持)
                        .ScanFaxCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngLicenceGroupLoopCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(lngLicenceGroupLoopCnt), Nothing))
                        Next
                        'ページサイズカウンタ(列挙型のタイプ毎にカウンタ値を保持)
                        .TotalSizeCounterList = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For lngLicenceGroupLoopCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which carries SizeCode
                            ' where the type counters carry CounterType.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(lngLicenceGroupLoopCnt), Nothing))
                        Next
                    End With
                End If
                '
                'ユーザー参照権限設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not touch ReferLicence, so the refer level
                    ' settings are copied here onto the new AuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim group As DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' The group list is not taken from the source: twenty groups numbered "1" to
                    ' "20" are appended, each with only ReferGroupNo set.
                    For i = 1 To 20
                        group = New DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        group.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(group)
                    Next
                End With

                ' The V65 edit flag is translated to the V62 enum through CCommon.GetEditFlag,
                ' since the two flags belong to different enum types.
                .EditFlag = DataConvertV65.UnityToUnity.V65toV62.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As CAppOption _
         ) As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
            '
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
            '
            With dest
                '
                .AuthNo = source.AuthNo
                ' Plain fields are copied one to one. CardAuthData and ReferLicence are not set
                ' here; ConvertItem fills them. Because dest is ByRef, a caller's variable holding
                ' Nothing also receives the new object.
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
                '
                'トータルプリントカウンタ
                With .TotalPrint
                    ' Only values are written into the counter sub-objects, so dest keeps its own
                    ' TotalPrint, BwPrint and ColorPrint instances rather than sharing the
                    ' source's.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '
                'モノクロプリントカウンタ
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラープリントカウンタ
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '
                'カラースキャン利用制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '
                '機能制限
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Copy, print and print-send limits are the only values here that depend on
                    ' oAppOption; each passes through
                    ' CCommon.ConvertFunctionLimitV65toV62forPrint.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV65toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV65toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV65toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    ' Unlike the three print-related limits above, scan and fax-send limits are
                    ' copied unchanged.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                '
                'ボックス数量制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '
            End With
            '
            Return dest
            '
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter _
            ) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            '
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            '
            With dest
                ' Only the counter type and its count are carried; dest is created when Nothing,
                ' and being ByRef, the caller's variable receives it too.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            '
            Return dest
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter _
            ) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            '
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            '
            With dest
                ' Follows the same pattern as ConvertTypeCounter, carrying the size code and its
                ' count.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            '
            Return dest
        End Function
        ' ---------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    End Class
End Namespace
