Imports DstAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV31.UserAuth
    Public Class CTrack

#Region "1. CreateCollection"
        ''' <summary>
        ''' (s_org_CTrackInfoCollection)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>CTrackInfoCollection.</returns>
        ''' <remarks>[BTS-307] 追加</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection

            ' sourceList must not be Nothing; the device converter checks this before calling. A
            ' Nothing item yields a Nothing entry, because ConvertItem returns Nothing for it, so
            ' the new list's Count matches the source.
            Dim col As New DstAuth.CTrackInfoCollection
            For Each item As SrcAuth.CTrackInfo In sourceList
                col.Add(ConvertItem(item, Nothing))
            Next
            Return col
        End Function
#End Region

#Region "2. MoveCollection"
        ''' <summary>
        ''' (s_org_CTrackInfoCollection)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>Integer.</returns>
        ''' <remarks>[BTS-307] 追加</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DstAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim indexArr() As Integer = Nothing
            Dim intStackCounter As Integer = 0
            Dim intIndex As Integer = 0

            ' Nothing is updated and 0 is returned when intStartIndex is past the last index of
            ' destList.
            If intStartIndex < destList.Count Then
                ' The first pass records, in ascending order, the indices of destination entries
                ' flagged Registered or Modified from intStartIndex onward; only these slots get
                ' overwritten. ReDim Preserve grows the array by one element for each match.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DstCommon.CEnumDefine.EEditFlag.Registered, DstCommon.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve indexArr(intStackCounter)
                            indexArr(intStackCounter) = i
                            intStackCounter += 1
                    End Select
                Next

                If intStackCounter > 0 Then
                    ' The second pass pairs source items flagged Appended, Modified or Registered
                    ' with those slots in order and converts each into the existing entry.
                    ' Example: destination flags Registered, Deleted, Modified from index 0 give
                    ' slots 0 and 2. Source flags Appended, Deleted, Modified, Registered then
                    ' fill slot 0 with the first item and slot 2 with the third, and the fourth
                    ' item exits the loop.
                    For Each item As SrcAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
                                If intIndex >= intStackCounter Then Exit For
                                ConvertItem(item, destList(indexArr(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If

            ' Returns the number of overwritten entries, 2 in the example above, or 0 when no slot
            ' or no matching source item exists.
            Return intIndex
        End Function
#End Region

#Region "3. ConvertItem"
        ''' <summary>
        ''' (s_org_CTrackInfo)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CTrackInfo.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New DstAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a fresh settings object, so any
                ' TrackSetting already on a reused dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, a reused dest keeps its current TrackCounter
                ' untouched. Otherwise a new one is built and each of the five counter lists is
                ' rebuilt from scratch, so an empty source list gives an empty, non-null
                ' collection.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DstParam.CTrackCounter
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intLoop As Integer = 0

                        '-------------------------------------------------------------------
                        ' TotalCounterList テーブル
                        '-------------------------------------------------------------------
                        .TotalCounterList = New DstParam.CTypeCounterCollection
                        ' The source counter lists are indexed without null checks, so a present
                        ' TrackCounter must carry all five lists.
                        For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        '-------------------------------------------------------------------
                        ' CopyCounterList テーブル
                        '-------------------------------------------------------------------
                        .CopyCounterList = New DstParam.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        '-------------------------------------------------------------------
                        ' PrintCounterList テーブル
                        '-------------------------------------------------------------------
                        .PrintCounterList = New DstParam.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        '-------------------------------------------------------------------
                        ' ScanFaxCounterList テーブル
                        '-------------------------------------------------------------------
                        .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        '-------------------------------------------------------------------
                        ' TotalSizeCounterList テーブル
                        '-------------------------------------------------------------------
                        .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                        For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next

                    End With
                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

#Region "4. ConvertTrackSetting"
        ''' <summary>
        ''' (s_org_CTrackSetting)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CTrackSetting.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting

            If (dest Is Nothing) Then
                dest = New DstParam.CTrackSetting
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

                ' The function-limit object itself is not copied to dest. It is read only to
                ' derive the print and send switches below.
                Dim _v69 As SrcParam.CFunctionLimit = source.FunctionLimit

                'BW Print有効無効：ColorPrintを有効にする
                If "All".Equals(_v69.EnableCopy2) _
                   OrElse "All".Equals(_v69.EnablePrintSend2) _
                   OrElse "All".Equals(_v69.EnablePrint2) Then

                    ' If copy, print-send or print is "All", both color and black-and-white
                    ' printing are enabled. This test runs first, so "All" wins: Copy2 "BlackOnly"
                    ' with Print2 "All" still enables both. Only when none is "All" does a
                    ' "BlackOnly" enable black-and-white alone. Any other values, including
                    ' Nothing, disable both. These assignments override the IsPrint values copied
                    ' above.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(_v69.EnableCopy2) _
                  OrElse "BlackOnly".Equals(_v69.EnablePrintSend2) _
                  OrElse "BlackOnly".Equals(_v69.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                'Color送信有効無効
                If "All".Equals(_v69.EnableFaxSend2) _
                   OrElse "All".Equals(_v69.EnableScan2) Then

                    ' Color sending is enabled only when fax send or scan is "All". "BlackOnly"
                    ' counts as disabled here, and the IsSend value copied earlier is overwritten.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With

            Return dest

        End Function
#End Region

#Region "5. ConvertTypeCounter"
        ''' <summary>
        ''' (s_org_CTypeCounter)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CTypeCounter.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DstParam.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#Region "6. ConvertSizeCounter"
        ''' <summary>
        ''' (s_org_CSizeCounter)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CSizeCounter.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DstParam.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
