' Converts track records, including their settings and usage counters, from the V71 user-auth data
' objects into V401 ones. CreateCollection builds a new V401 collection by running ConvertItem on
' every source item. MoveCollection instead writes converted source items into existing
' destination slots flagged Appended or Modified, and returns how many slots it filled.
' ConvertItem hands the nested parts to ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter, and each of these creates its target when given Nothing. Every member is
' Shared, and no state is kept between calls.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V71toV401.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Create CTrackInfoCollection
    ''' </summary>
    ''' <param name="sourceList">CTrackInfoCollection</param>
    ''' <returns>CTrackInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection _
   (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection) _
   As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

        ' One entry is added for each source item, in source order. A Nothing source item becomes
        ' a Nothing entry, because ConvertItem returns Nothing for it.
        Dim CollectionList As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
        For Each Item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
            CollectionList.Add(ConvertItem(Item, Nothing))
        Next

        Return CollectionList

    End Function

    ''' <summary>
    ''' Move sourceList to destList
    ''' </summary>
    ''' <param name="sourceList">CTrackInfoCollection</param>
    ''' <param name="destList">CTrackInfoCollection</param>
    ''' <param name="intStartIndex">Start Index of destList</param>
    ''' <returns>End index of destList</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection _
   (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
   ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
   ByVal intStartIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intIndex_Dest As Integer
        ' Holds the destination indexes that may be overwritten. It grows one element at a time
        ' through ReDim Preserve and stays Nothing when no slot qualifies.
        Dim intIndexStore() As Integer = Nothing
        Dim intIndexStoreValue As Integer = 0
        ' Counts the slots written so far. It is the next position in intIndexStore and also the
        ' return value.
        Dim intIndexSource As Integer = 0

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < destList.Count Then
            ' First pass: records, in ascending order, each index from intStartIndex onward whose
            ' flag is Appended or Modified. Example: Count 5, intStartIndex 2, and flags Appended,
            ' None, Modified at indexes 2 to 4 store the indexes 2 and 4.
            For intIndex = intStartIndex To destList.Count - 1
                Select Case destList.Item(intIndex).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intIndexStore(intIndexStoreValue)
                        intIndexStore(intIndexStoreValue) = intIndex
                        intIndexStoreValue += 1
                End Select
            Next

            If intIndexStoreValue > 0 Then
                ' Source items are matched to slots by position only: the n-th qualifying source
                ' item goes to the n-th stored index. Continuing the example, source flags
                ' Modified, None, Deleted, Appended write slots 2 and 4. The None item is skipped,
                ' and the loop stops at Appended because both slots are used, so 2 is returned.
                For Each SourceItem As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                    Select Case SourceItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Leaving the loop once every stored slot is used keeps intIndexStore
                            ' from being read past its last element.
                            If intIndexSource >= intIndexStoreValue Then Exit For
                            ' The return value is discarded because the slot object itself is
                            ' filled. Its EditFlag becomes the one derived from the source item.
                            ConvertItem(SourceItem, destList.Item(intIndexStore(intIndexSource)))
                            intIndexSource += 1
                    End Select
                Next
            End If
        End If

        Return intIndexSource
    End Function

    ''' <summary>
    ''' Convert CTrackInfo
    ''' </summary>
    ''' <param name="source">CTrackInfo</param>
    ''' <param name="dest">CTrackInfo</param>
    ''' <returns>CTrackInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo, _
     ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) _
    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

        Dim intIndex As Integer
        'if Source is Nothing
        If source Is Nothing Then
            Return Nothing
        End If

        'if Dest is Nothing
        If dest Is Nothing Then
            ' dest is ByVal, so an object created here does not reach the caller's variable. It is
            ' seen only through the return value.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
        End If

        ' TrackSetting is always replaced by a newly built object because Nothing is passed as its
        ' dest. Any setting already on an existing dest is therefore dropped.
        With dest
            'TrackSetting
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            'TrackCounter
            If Not source.TrackCounter Is Nothing Then
                ' The counter is rebuilt only when the source has one. When the source counter is
                ' Nothing, an existing dest keeps its previous counter.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    'TotalCounterList
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is a new collection filled item by item, so old counters on an
                    ' existing dest are replaced, not merged. The source lists must not be
                    ' Nothing, since Count is read on them.
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If
            ' Mapped through GetEditFlag because the V71 and V401 EEditFlag enumerations are
            ' separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert CTrackSetting
    ''' </summary>
    ''' <param name="source">CTrackSetting</param>
    ''' <param name="dest">CTrackSetting</param>
    ''' <returns>CTrackSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) _
    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so an object created here is also written back to the caller's variable.
        ' ConvertItem passes a literal Nothing, so only the return value matters there.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            'TrackID
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This IsPrint, ColorPrint.IsPrint and ColorSend.IsSend are all overwritten by the
                ' FunctionLimit mapping at the end of the method. Every branch there sets them, so
                ' the copied source values never survive.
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

        ' A FunctionLimit string holding Nothing or any other text matches neither "All" nor
        ' "BlackOnly".
        With source.FunctionLimit

            ' "All" on any of the three print settings wins over "BlackOnly". Example: EnableCopy2
            ' BlackOnly with EnablePrint2 All gives both colour and black-and-white printing.
            ' BlackOnly alone gives black-and-white only, and neither value gives no printing.
            If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Colour sending is on only when fax send or scan is "All". BlackOnly on these two
            ' counts as off.
            If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CTypeCounter
    ''' </summary>
    ''' <param name="source">CTypeCounter</param>
    ''' <param name="dest">CTypeCounter</param>
    ''' <returns>CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) _
     As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

        ' The target is created only when dest is Nothing, and the ByRef parameter hands it back
        ' to the caller as well. An existing dest is overwritten field by field.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CSizeCounter
    ''' </summary>
    ''' <param name="source">CSizeCounter</param>
    ''' <param name="dest">CSizeCounter</param>
    ''' <returns>CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) _
     As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
