' Converts user-authentication track data from the V41 data objects into their V62 counterparts.
' ConvertItem does the core work: it builds a fresh V62 track setting through ConvertTrackSetting,
' rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag. CreateCollection applies it to every source item to produce a new collection.
' MoveCollection instead writes converted items over existing destination entries flagged Modified
' or Deleted. Every method is Shared and works only on its arguments, so the class holds no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V41toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth


Namespace V41toV62.UserAuth
    ''' <summary> Track情報クラス </summary>
    ''' <remarks></remarks>
    Public Class CTrack
#Region "コレクション"
        ''' <summary>
        ''' Builds a new V62 collection with one converted item per source item, in source order; an
        ''' empty source yields an empty collection. Passing Nothing as dest makes ConvertItem
        ''' create each item.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV62.Device.UserAuth.CTrackInfoCollection
            Dim destList As New CTrackInfoCollection

            Dim sourceItem As DataObjectV41.Device.UserAuth.CTrackInfo
            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function
#End Region

#Region "Item"

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones. It first collects, from
        ''' intStartIndex onward, the positions of entries flagged Modified or Deleted. It then
        ''' writes each edited source item (Appended, Modified or Deleted) over the next collected
        ''' position. Source items beyond the available slots are dropped, unused slots are left
        ''' untouched, and destList is changed only through its items.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            Dim intDestCount As Integer = 0
            Dim intDestIndexList() As Integer = Nothing
            Dim intDestIndex As Integer = 0
            Dim sourceItem As DataObjectV41.Device.UserAuth.CTrackInfo

            With destList
                ' A start index past the end leaves nothing to do, and the method returns 0.
                If intStartIndex <= (.Count - 1) Then
                    '格納位置の検索
                    For intIndex = intStartIndex To .Count - 1
                        ' Only entries flagged Modified or Deleted fall through the empty Case
                        ' branches to be recorded as reusable slots; every other flag skips to the
                        ' next entry.
                        Select Case .Item(intIndex).EditFlag
                            Case EEditFlag.Modified
                            Case EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The index array grows by one per slot, so after the scan it holds the
                        ' slot positions in ascending order.
                        ReDim Preserve intDestIndexList(intDestCount)
                        intDestIndexList(intDestCount) = intIndex
                        intDestCount += 1
                    Next intIndex
                    '取得
                    If intDestCount > 0 Then
                        For Each sourceItem In sourceList
                            ' Unchanged source items are skipped, so only edited items consume
                            ' slots. Example: with slots at 0 and 2 and source flags Appended,
                            ' another flag, Modified, Deleted, the first item goes to 0 and the
                            ' third to 2. The fourth then hits the exit because both slots are
                            ' used, and the method returns 2.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intDestIndex >= intDestCount Then Exit For
                                    ' Overwrites the existing destination object in place; the
                                    ' return value is discarded because the item already sits in
                                    ' the collection.
                                    ConvertItem(sourceItem, .Item(intDestIndexList(intDestIndex)))
                                    intDestIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Counts the items written, which is also how many slots were used.
            Return intDestIndex
        End Function

        ''' <summary>コピー変換（Item）</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                                                   ByVal dest As DataObjectV62.Device.UserAuth.CTrackInfo _
                                                   ) As DataObjectV62.Device.UserAuth.CTrackInfo
            ' A missing source gives Nothing, not an empty item. When dest is supplied, its fields
            ' are overwritten and the same object is returned; otherwise a new item is created.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CTrackInfo
            Dim intIndex As Integer

            With dest
                ' The setting is always replaced by a newly built object, discarding any setting
                ' dest already had.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest keeps whatever counter it already held,
                ' which matters when MoveCollection reuses an existing item.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0
                        ' Each counter list is rebuilt from scratch, so the destination ends up
                        ' with exactly the source's entries in the same order.
                        .TotalCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If
                ' The V41 flag is translated by CCommon.GetEditFlag rather than assigned directly,
                ' since the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V41 setting field by field into dest, creating dest when it is Nothing; the
        ''' ByRef parameter also hands the new object back to the caller. source must not be
        ''' Nothing, because its members are read without a check. The nested limit objects are
        ''' written into the ones dest already holds, not created here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CTrackSetting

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
                With .FunctionLimit
                    ' If color printing is permitted, the result is "All" whatever the
                    ' black-and-white flag says. If only black-and-white is permitted, it is
                    ' "BlackOnly", and if neither is, "Off". For example, ColorPrint.IsPrint False
                    ' with BwPrint.IsPrint True yields "BlackOnly" for copy, print and print-send.
                    If source.ColorPrint.IsPrint _
                        AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint _
                        AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint _
                        AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan are never switched off here: without color sending they
                    ' are limited to "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Custom patterns are always disabled in the converted setting, whatever the
                ' source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating dest when it is Nothing. ConvertItem
        ''' passes Nothing, so each list entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter _
                                                    ) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter _
                                                    ) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
