' Converts V55 track info objects, with their settings and usage counters, into V34 track info
' objects. CreateCollection builds a new V34 collection from every source item, while
' MoveCollection writes edited source items into chosen existing items of a V34 collection. Both
' go through ConvertItem, which builds the setting with ConvertTrackSetting and the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. All methods are Shared and keep no state between
' calls.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.Common
Namespace V55toV34.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Each source item becomes a newly created V34 object in source order. A Nothing item adds
        ''' Nothing, because ConvertItem returns Nothing for it, and an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V55.Device.UserAuth.CTrackInfoCollection) As V34.Device.UserAuth.CTrackInfoCollection
            '上位層データのコレクションを作成します。
            Dim destList As New V34.Device.UserAuth.CTrackInfoCollection
            For Each srcTrackInfo As V55.Device.UserAuth.CTrackInfo In sourceList
                '------ 転換処理 ------
                destList.Add(ConvertItem(srcTrackInfo, Nothing))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Returns how many source items were written. Example: dest has 5 items, intStartIndex is
        ''' 1, and items 1 to 4 are Registered, another flag, Modified and Registered, so slots 1, 3
        ''' and 4 are collected. Sources flagged Appended, another flag, Deleted, Modified and
        ''' Appended fill slots 1, 3 and 4 with the first, third and fourth, the fifth is dropped,
        ''' and 3 is returned. Destination items are changed in place, so the caller's collection
        ''' reference is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V55.Device.UserAuth.CTrackInfoCollection, ByRef destList As V34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intLength As Integer
            Dim arrWaitIndex() As Integer = Nothing
            Dim intWaitIndex As Integer
            Dim srcTrackInfo As V55.Device.UserAuth.CTrackInfo
            Dim destTrackListInfo As V34.Device.UserAuth.CTrackInfoCollection

            intWaitIndex = 0
            intLength = 0
            destTrackListInfo = destList
            ' When intStartIndex is past Count - 1, no slot is filled and 0 is returned.
            If intStartIndex <= destTrackListInfo.Count - 1 Then
                For intCount As Integer = intStartIndex To destTrackListInfo.Count - 1
                    ' The empty Case lets Modified and Registered items fall through to be
                    ' recorded as target slots, and every other flag skips the item.
                    Select Case destTrackListInfo.Item(intCount).EditFlag
                        Case V34.Device.Common.CEnumDefine.EEditFlag.Modified, V34.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per matching slot and stays Nothing when none match,
                    ' which is why its use is guarded by intWaitIndex > 0.
                    ReDim Preserve arrWaitIndex(intWaitIndex)
                    arrWaitIndex(intWaitIndex) = intCount
                    intWaitIndex += 1
                Next

                If intWaitIndex > 0 Then
                    ' Only Add, Modify and Delete sources are written, each into the next free
                    ' slot in order. Those beyond the free slots are left out.
                    For Each srcTrackInfo In sourceList
                        '------ 転換処理 ------
                        Select Case srcTrackInfo.EditFlag
                            Case V55.Device.Common.CEnumDefine.EEditFlag.Appended, V55.Device.Common.CEnumDefine.EEditFlag.Modified _
                                 , V55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Checked before converting, so arrWaitIndex is never read past
                                ' its last index.
                                If intLength >= intWaitIndex Then Exit For
                                ' Passing the existing destination item makes ConvertItem
                                ' overwrite that object instead of creating one, so its return
                                ' value is not needed here.
                                ConvertItem(srcTrackInfo, destTrackListInfo.Item(arrWaitIndex(intLength)))
                                intLength += 1
                        End Select
                    Next
                End If
            End If
            ' Only the local alias is cleared; the caller's destList is untouched.
            destTrackListInfo = Nothing

            Return intLength
        End Function
        ''' <summary>
        ''' A Nothing source returns Nothing. A Nothing dest gets a new object; otherwise the given
        ''' object is updated and returned. TrackSetting is always replaced by a new object. If
        ''' source.TrackCounter is Nothing, dest keeps whatever TrackCounter it already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V55.Device.UserAuth.CTrackInfo, ByVal dest As V34.Device.UserAuth.CTrackInfo) As V34.Device.UserAuth.CTrackInfo
            Dim intCount As Integer
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Nothing is passed, so a new CTrackSetting is always built. source.TrackSetting
                ' must not be Nothing, because ConvertTrackSetting reads it without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object and new lists replace any existing ones, so counters
                    ' from a reused dest are not merged with the source's.
                    .TrackCounter = New V34.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intCount = 0
                        .TotalCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New V34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is translated through CCommon.GetEditFlag instead of being copied,
                ' because V55 and V34 use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '------ 以下項目追加 

                .IsExecuteCounterClear = source.IsExecuteCounterClear
                '------ ここまで 
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Because dest is ByRef, a newly created object is also written back to the caller's
        ''' variable. Properties are set on dest's TotalPrint, BwPrint, ColorPrint, ColorSend and
        ''' BoxNumberLimit in place, so those objects must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V34.Device.UserAuth.Parameter.CTrackSetting) As V34.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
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
                    ' This copied IsPrint value, and the ones for ColorPrint and ColorSend, are
                    ' overwritten below from the FunctionLimit strings, so the source flags never
                    ' reach the result.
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

                '------ 以下項目追加 

                With source.FunctionLimit
                    ' Exact, case-sensitive matches. "All" in any of the three copy or print
                    ' fields allows both colour and black-and-white printing and takes priority
                    ' over "BlackOnly". Example: EnableCopy2 "BlackOnly" and the others something
                    ' else gives ColorPrint.IsPrint False and BwPrint.IsPrint True. A Nothing or
                    ' unmatched value counts as neither, and both become False.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) _
                        OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    Else

                        If "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                            OrElse "BlackOnly".Equals(.EnablePrint2) Then
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = True
                        Else
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = False
                        End If
                    End If

                    ' Only fax send and scan decide colour sending, and only "All" turns it on, so
                    ' "BlackOnly" there still gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With

                '------ ここまで 
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. Every caller here passes Nothing, so each call
        ''' returns a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V34.Device.UserAuth.Parameter.CTypeCounter) As V34.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and its count into a new or
        ''' given V34 object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V34.Device.UserAuth.Parameter.CSizeCounter) As V34.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
