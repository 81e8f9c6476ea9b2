' Converts user-authentication records from the V30 data objects into the V66 ones. It can build a
' fresh collection or overwrite the edited slots of an existing V66 collection. CreateCollection
' and MoveCollection both feed single records to ConvertItem, which builds or refills a V66
' CUserInfo. ConvertItem hands the settings block to ConvertAuthUserSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. The application option passed in travels down to
' ConvertAuthUserSetting, where it decides whether enabled functions map to "All" or "BlackOnly".
' The small converters take their target ByRef and create it when it is Nothing, so the same
' routines serve both new and existing targets.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter

Namespace V30toV66.UserAuth
    Public Class CUser

        ''' <summary>
        ''' 一括用　返値=Destへのコレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

            ' 署名付コレクション(Listではなく)の生成
            Dim destList As New CUserInfoCollection

            ' オリジナルサイズのコレクションの生成
            For Each sourceItem As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem build a new V66 item, so the
                ' result has one entry per source entry in the same order; a Nothing source entry
                ' is added as Nothing.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 一括用　追加・変更分
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先コレクション開始インデックス</param>
        Public Shared Function MoveCollection( _
            ByVal sourceList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' 追加・変更分の配列を作成する
            Dim arrayAddChange() As Integer = Nothing
            ' Number of target indices collected so far; the array grows by one element per
            ' collected index, so it always holds exactly this many entries.
            Dim intArrayCount As Integer = 0

            ' Next unused slot in arrayAddChange, which is also the count of source records
            ' written and the value returned.
            Dim intArrayIndex As Integer = 0

            Dim intLoop As Integer

            ' When the start index is past the last target item, including for an empty target
            ' collection, nothing is done and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For intLoop = intStartIndex To destList.Count - 1
                    ' Only Appended and Modified target items from intStartIndex onward become
                    ' slots to refill, and every other flag is skipped. For example, flags
                    ' Registered, Appended, Modified at indices 5, 6, 7 with start 5 give the slot
                    ' list 6, 7.
                    Select Case destList(intLoop).EditFlag
                        Case CEnumDefine.EEditFlag.Appended
                            ReDim Preserve arrayAddChange(intArrayCount)
                            arrayAddChange(intArrayCount) = intLoop
                            intArrayCount = intArrayCount + 1
                        Case CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrayAddChange(intArrayCount)
                            arrayAddChange(intArrayCount) = intLoop
                            intArrayCount = intArrayCount + 1
                        Case Else
                    End Select
                Next

                If intArrayCount > 0 Then
                    ' Source records are matched to slots purely by order: the n-th Appended,
                    ' Modified or Deleted source record overwrites the n-th slot, whatever flag
                    ' that slot has. Continuing the example, a source of Registered, Appended,
                    ' Deleted, Modified writes the Appended record into index 6 and the Deleted
                    ' record into index 7. The walk then stops at the Modified record and returns
                    ' 2.
                    For Each sourceItem As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Once every slot is used the walk ends, and any remaining source
                                ' records are left unconverted.
                                If intArrayIndex >= intArrayCount Then Exit For
                                ConvertItem(sourceItem, destList(arrayAddChange(intArrayIndex)), oAppOption)
                                intArrayIndex += 1
                            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Registered records are unchanged and use no slot; a flag value
                                ' not listed in this Select also passes through without using a
                                ' slot.
                                Continue For
                            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intArrayIndex >= intArrayCount Then Exit For
                                ConvertItem(sourceItem, destList(arrayAddChange(intArrayIndex)), oAppOption)
                                intArrayIndex += 1
                            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intArrayIndex >= intArrayCount Then Exit For
                                ConvertItem(sourceItem, destList(arrayAddChange(intArrayIndex)), oAppOption)
                                intArrayIndex += 1
                        End Select
                    Next
                End If
            End If

            ' The count returned is the number of target items overwritten, never more than the
            ' number of collected slots.
            Return intArrayIndex

        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when Nothing is passed; a Nothing
        ''' source returns Nothing without touching dest. Because dest is ByVal, a newly created
        ''' item reaches the caller only through the return value, while an existing item is changed
        ''' in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
           ByVal dest As CUserInfo, _
           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest

                'AuthUserSetting
                If (Not source.AuthUserSetting Is Nothing) Then
                    ' Nothing is passed as the target, so whenever source has a settings block it
                    ' is rebuilt as a new object, replacing whatever dest held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                'AuthCounter
                If (Not source.AuthCounter Is Nothing) Then
                    ' The counter block is recreated and each of its five lists is rebuilt entry
                    ' by entry into a new collection, so counters already on dest are replaced,
                    ' not merged.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'TotalCounterList
                        Dim intLoop As Integer = 0

                        .TotalCounterList = New CTypeCounterCollection()
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next intLoop

                        'CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection()
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next intLoop

                        'PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection()
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next intLoop

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next intLoop

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next intLoop

                    End With
                End If

                'REferLicence
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim objUL As CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty refer groups numbered "1" to "20" are appended to whatever list the
                    ' refer-group setting already holds; no group data is read from source.
                    For i As Integer = 1 To 20
                        objUL = New CUserReferLicenceGroup
                        objUL.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(objUL)
                    Next
                End With

                ' The edit flag is mapped through the common GetEditFlag helper rather than
                ' assigned directly, because the source and target flags are different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the V30 settings into dest, creating it when Nothing; since dest is ByRef, the
        ''' caller's variable also receives the new instance. Fields are copied as they are, except
        ''' SynchronizedTrack and the Enable...2 permission strings, which are derived.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
           ByRef dest As CAuthUserSetting, _
           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting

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
                ' SynchronizedTrack follows the copied TrackName: any non-empty name gives "On",
                ' and Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Print, print send, scan, copy and fax send each turn from a flag into a
                    ' three-way value. A disabled function gives "Off"; an enabled one gives "All"
                    ' or "BlackOnly" depending on BulkFunctionConvertTrueIsColor. For example,
                    ' IsEnableCopy True with that option False gives EnableCopy2 "BlackOnly". Box
                    ' access has no derived value and is only copied.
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

                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'BoxNumberLimit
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing;
        ''' ConvertItem always passes Nothing, so each list entry becomes a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
           ByRef dest As CTypeCounter) As CTypeCounter

            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but copies size code and count, and the caller's variable
        ''' receives any instance created here.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
           ByRef dest As CSizeCounter) As CSizeCounter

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
