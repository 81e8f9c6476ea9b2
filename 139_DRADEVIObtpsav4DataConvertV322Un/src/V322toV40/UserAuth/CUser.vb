' Converts user-authentication records from the V3.22 data objects into the V4.0 ones.
' CreateCollection builds a new V4.0 collection with one converted item per source item.
' MoveCollection instead writes converted source items over existing destination entries that are
' flagged modified or deleted. Both rely on ConvertItem, which builds the user setting through
' ConvertAuthUserSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. It then fills the refer-licence settings and maps the edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Common

Namespace V322toV40.UserAuth


    Public Class CUser
        ''' <summary>
        ''' Every source item is converted in order, whatever its edit flag, so the result has as
        ''' many entries as the source. A Nothing entry in the source adds Nothing, because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

            '作成するObject
            Dim destList As CUserInfoCollection = New CUserInfoCollection()

            'コレクション内のItemを１件ずつコピー
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                'コレクションにItemを追加
                destList.Add(CUser.ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Converted data is written into the existing items of destList, and the collection
        ''' reference itself is never reassigned. The return value is the number of destination
        ''' items overwritten, from zero up to the number of matching slots.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intResult As Integer

            ' This holds the destination indices that may be overwritten, in ascending order. It
            ' stays Nothing until the first match, and it is read only when intEditFlagCount is
            ' above zero.
            Dim intEditFlagIndex() As Integer = Nothing
            Dim intEditFlagCount As Integer = 0
            ' This is both the position of the next free slot in intEditFlagIndex and the count
            ' returned.
            Dim intSearchCount As Integer = 0

            ' Nothing is applied and 0 is returned unless intStartIndex is at or below the last
            ' index of destList.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' The Modified and Deleted cases are empty on purpose, so they fall out of the
                    ' Select and get recorded. Every other flag skips to the next index.
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve grows the array by one element per match and keeps the
                    ' indices already stored.
                    ReDim Preserve intEditFlagIndex(intEditFlagCount)
                    intEditFlagIndex(intEditFlagCount) = i
                    intEditFlagCount += 1

                Next
                ' When no destination slot qualified, the source is not scanned at all and the
                ' method returns 0.
                If intEditFlagCount > 0 Then
                    'コレクション内のItemを１件ずつコピー
                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                        ' Source items flagged unknown, added or modified fill those slots one by
                        ' one, in order. For example, destination flags none, modified, none,
                        ' deleted with start 0 give slots 1 and 3. The first two qualifying source
                        ' items overwrite them and 2 is returned. The move stops once the slots
                        ' are used.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                '更新情報を適用
                                If intSearchCount >= intEditFlagCount Then Exit For
                                ' The existing destination item is passed as dest, so ConvertItem
                                ' fills that same object. Its return value can be dropped.
                                Call CUser.ConvertItem(sourceItem, destList.Item(intEditFlagIndex(intSearchCount)))
                                intSearchCount += 1
                            Case Else
                                'Nothing to do
                        End Select
                    Next
                End If
            End If
            '戻り値設定
            intResult = intSearchCount
            Return intResult

        End Function

        ''' <summary>
        ''' When source is Nothing, dest is left untouched and Nothing is returned. Otherwise dest
        ''' is filled, or a new item is created when dest is Nothing, and that object is returned.
        ''' Because dest is ByVal, a newly created item reaches the caller only through the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting object, so
                ' any setting dest held before is replaced rather than merged.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                ' Without a source counter, the destination's counter is left as it was, while
                ' the user setting above is still replaced.
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter object with fresh lists replaces any counter dest already
                    ' had, so no old counter entries survive.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer

                        i = 0
                        ' Each of the five lists is rebuilt by index in source order. An empty
                        ' source list gives an empty destination list.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which carries a size code,
                        ' unlike the type counters above.
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not touch ReferLicence, so the refer level is copied
                ' here, onto the fresh setting built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim ReferGroupNo As CUserReferLicenceGroup
                    ' Twenty groups are added with the numbers "1" to "20" as strings, for example
                    ' "7" when i is 7. The source's refer groups are not read.
                    For i = 1 To 20
                        ReferGroupNo = New CUserReferLicenceGroup()
                        ReferGroupNo.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(ReferGroupNo)
                    Next

                End With

                ' The edit flag is mapped through CCommon.GetEditFlag. MoveCollection selects
                ' items by this flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' source and its nested parts are read without a Nothing check, so they must all be set.
        ''' The values are written into the nested objects that dest already holds, which are not
        ''' replaced. Because dest is ByRef, a setting created here when dest is Nothing is also
        ''' handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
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

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' field to the field of the same name.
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
        ''' This copies the counter type and count. The ByRef dest receives the new object when it
        ''' was Nothing. ConvertItem always passes Nothing, so it always gets a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' This matches ConvertTypeCounter but copies the size code in place of the counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
