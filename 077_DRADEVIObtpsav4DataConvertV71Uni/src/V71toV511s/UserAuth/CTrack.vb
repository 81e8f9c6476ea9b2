' Converts user-authentication track records from the V71 data objects to the V511s ones.
' CreateCollection builds a new target collection with one converted item per source item.
' MoveCollection instead writes converted items into existing target items chosen by their edit
' flags, and returns how many it filled. Both go through ConvertItem, which hands the settings
' block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' GetEditFlag, called unqualified for the edit flag, is reached through the imported CCommon.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV511s.Common.CCommon
Namespace V71toV511s.UserAuth
Public Class CTrack

#Region " Convert Collection "

    ''' <summary>
    ''' コレクションの変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換先コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As DataObjectV511s.Device.UserAuth.CTrackInfoCollection

        ' 変換先コレクション生成
        Dim dest As New DataObjectV511s.Device.UserAuth.CTrackInfoCollection

        ' 要素毎に変換処理を実施
        For Each srcInfo As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest gives each item a brand-new target object. A Nothing source
            ' item makes ConvertItem return Nothing, which is still passed to Add, so the target
            ' follows the source's order and item count.
            dest.Add(ConvertItem(srcInfo, Nothing))
        Next
        Return dest
    End Function

    ''' <summary>
    ''' コレクションの変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">変換先の開始インデックス</param>
    ''' <returns>有効要素数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
        , ByRef destList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection _
        , ByVal intStartIndex As Integer) As Integer

        ' Holds the destList indices that may be overwritten, in ascending order. It stays Nothing
        ' until the first match and grows by one element per match; countUnit is its length.
        Dim aryEditLocUnit As Integer() = Nothing
        Dim countUnit As Integer = 0

        ' Number of slots filled so far. It also picks the next entry of aryEditLocUnit and is the
        ' value returned.
        Dim index As Integer = 0
        With destList
            ' Nothing is converted unless the start index is at or below the last position. With 5
            ' items, a start of 5 or more skips the whole block and returns 0.
            If intStartIndex <= .Count - 1 Then
                For iLoop As Integer = intStartIndex To .Count - 1
                    ' Only Registered and Modified target items become slots, and items with other
                    ' flags are never touched. Example: with start 1 and Registered or Modified
                    ' items at 1 and 3 only, the slots are {1, 3}.
                    Select Case .Item(iLoop).EditFlag
                        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve aryEditLocUnit(countUnit)
                            aryEditLocUnit(countUnit) = iLoop
                            countUnit = countUnit + 1
                        Case Else

                    End Select
                Next

                ' With no slot the source is never read and 0 is returned.
                If countUnit > 0 Then
                    For Each srcLocate As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case srcLocate.EditFlag
                            ' Source items with any other flag are skipped without using a slot.
                            ' Example: with slots {1, 3} and three qualifying source items, the
                            ' first two overwrite items 1 and 3, the third ends the loop, and 2 is
                            ' returned.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The Nth source item flagged Add, Delete or SetValue overwrites
                                ' the Nth collected slot. Such source items beyond the last
                                ' slot are not written.
                                If index >= countUnit Then Exit For
                                ' Passing the existing target item makes ConvertItem overwrite its
                                ' fields in place, so destList keeps the same objects and count
                                ' and the returned reference is not needed.
                                ConvertItem(srcLocate, .Item(aryEditLocUnit(index)))
                                index += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        Return index
    End Function

#End Region

    ''' <summary>
    ''' 項目単位の変換処理
    ''' (Object->XML)
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換先XMLデータオブジェクト</param>
    ''' <returns>変換先データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo _
                                       , ByVal dest As DataObjectV511s.Device.UserAuth.CTrackInfo) As DataObjectV511s.Device.UserAuth.CTrackInfo

        ' 変換元がNothingの場合はNothingを返す
        If source Is Nothing Then
            Return Nothing
        End If

        ' 変換先がNothingの場合は生成する 
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.UserAuth.CTrackInfo()
        End If

        ' XML変換処理
        With dest
            ' TrackSetting is always replaced by a new object, even when dest was supplied, so a
            ' setting object already on dest is not reused.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' Without a source counter block, dest.TrackCounter keeps whatever it held. With one,
            ' a new counter object replaces it, and all five source lists must then be non-Nothing
            ' because each is read through Count.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim idx As Integer = 0
                    ' Each list is rebuilt from scratch in source order, one converted entry per
                    ' source entry, so nothing from earlier target lists carries over.
                    .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If
            ' In MoveCollection this replaces the Registered or Modified flag that got the slot
            ' chosen with the converted source flag.
            .EditFlag = GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#Region " Convert Item "

    ''' <summary>
    ''' 項目単位の変換処理
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換先XMLデータオブジェクト</param>
    ''' <returns>変換先データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting

        ' 変換先がNothingの場合は生成する 
        If dest Is Nothing Then
            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable. ConvertItem passes Nothing, so it always gets a fresh object.
            dest = New DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting()
        End If

        ' XML変換処理
        With dest
            ' The nested groups below are written through, not created. Both dest and source must
            ' already hold TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects,
            ' and source also a FunctionLimit.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here, and the IsSend copy below, are always
                ' overwritten by the FunctionLimit mapping at the end, so only the limit fields
                ' survive from these copies.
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
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With source.FunctionLimit
                ' Any "All" among copy, print-send and print wins over any "BlackOnly". Copy
                ' "BlackOnly" with print "All" gives colour and black-and-white printing both
                ' True. Copy "BlackOnly" with neither value elsewhere gives colour False and
                ' black-and-white True. Anything else turns both off. Calling Equals on the
                ' literal keeps a Nothing setting from throwing and counts it as neither value.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) _
                  OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                     OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Only "All" in fax send or scan turns colour sending on. "BlackOnly" there counts
                ' like any other value and gives False.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 項目単位の変換処理
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換先XMLデータオブジェクト</param>
    ''' <returns>変換先データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

        ' 変換先がNothingの場合は生成する 
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter()
        End If

        ' XML変換処理
        With dest
            ' Both fields are copied into dest, which is created if Nothing. Source is read
            ' without a check and must be non-Nothing.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 項目単位の変換処理
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換先XMLデータオブジェクト</param>
    ''' <returns>変換先データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

        ' 変換先がNothingの場合は生成する 
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter()
        End If

        ' XML変換処理
        With dest
            ' Same pattern for size counters: the size code and count are copied, and source must
            ' be non-Nothing.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region


End Class
End Namespace
