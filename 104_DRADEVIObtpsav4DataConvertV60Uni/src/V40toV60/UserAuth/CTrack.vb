' Converts user-authentication track data from the V40 data objects into the V60 ones.
' CreateCollection builds a fresh V60 collection with one converted item per V40 item.
' MoveCollection instead writes V40 items over existing V60 items in place, pairing them by
' position. Both go through ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter to build the nested setting and counter objects. Every member is Shared and
' keeps no state between calls, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V40toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V40toV60.UserAuth

    ''' <summary>
    ''' Holds only Shared conversion functions; nothing is instantiated or cached, and each call
    ''' works solely on the objects passed in.
    ''' </summary>
    Public Class CTrack


#Region "Convert TrackInfoCollection"
        ''' <summary>
        ''' create Version60 TrackInfoCollection class
        ''' </summary>
        ''' <param name="sourceList">Version40 TrackInfoCollection class</param>
        ''' <returns>Version60 TrackInfoCollection class</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV60.Device.UserAuth.CTrackInfoCollection

            '前半．比較しないとこ
            Dim collection As New DataObjectV60.Device.UserAuth.CTrackInfoCollection

            'create collection data
            Dim source As DataObjectV40.Device.UserAuth.CTrackInfo
            ' ConvertItem is given Nothing as dest, so each V40 item yields a newly created V60
            ' item; a Nothing source item makes ConvertItem return Nothing, and that Nothing is
            ' added as it is, keeping the counts of both collections equal.
            For Each source In sourceList
                collection.Add(ConvertItem(source, Nothing))
            Next

            ' An empty source list yields an empty, non-Nothing collection.
            Return collection
        End Function

        ''' <summary>
        ''' set Version40 TrackInfoCollection to Version60 TrackInfoCollection(edit in data view)
        ''' </summary>
        ''' <param name="sourceList">Version40 TrackInfoCollection class</param>
        ''' <param name="destList">Version60 TrackInfoCollection class</param>
        ''' <param name="intStartIndex">Version60 TrackInfoCollection update start index</param>
        ''' <returns>Version60 TrackInfoCollection updated number</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim ii As Integer
            ' Grows by one slot per matching destination item and stays Nothing when none match;
            ' intDestCount tracks how many slots it holds.
            Dim arrIndex() As Integer = Nothing
            Dim intDestCount As Integer = 0

            Dim intSourceCount As Integer = 0
            Dim source As DataObjectV40.Device.UserAuth.CTrackInfo
            ' Local alias of destList; converted values are written into the items it already
            ' contains, so the caller sees them through destList without the reference itself
            ' being replaced.
            Dim dest As DataObjectV60.Device.UserAuth.CTrackInfoCollection = destList

            '前半．比較しないとこ
            If intStartIndex <= dest.Count - 1 Then
                'get update index number
                For ii = intStartIndex To dest.Count - 1
                    ' Only destination items from intStartIndex onward whose EditFlag is
                    ' Registered become update slots; both Case branches test that value, and
                    ' every other flag hits Continue For. A start index past the last item,
                    ' including any start on an empty collection, skips all the work and returns
                    ' 0.
                    Select Case dest(ii).EditFlag

                        'Dataview existing update
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered

                            'Dataview input update
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered

                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve keeps the indices found so far while adding one slot, so
                    ' arrIndex lists the matching positions in ascending order.
                    ReDim Preserve arrIndex(intDestCount)
                    arrIndex(intDestCount) = ii

                    intDestCount = intDestCount + 1
                Next

                '後半．比較が必要な物．
                'update
                If intDestCount > 0 Then
                    ' Sources are paired with slots by position: the n-th source flagged Exsting,
                    ' DataViewExsting or DataViewInput overwrites dest(arrIndex(n)). Matching sources
                    ' left over once the slots run out are not moved.
                    For Each source In sourceList
                        ' Only sources whose EditFlag is Registered are moved, since all three
                        ' values in the Case list are that one flag; other sources are skipped
                        ' without using up a slot. Example: with slots arrIndex = {2, 4} and three
                        ' Registered sources, the first overwrites dest(2), the second dest(4),
                        ' and the third meets Exit For, so 2 is returned.
                        Select Case source.EditFlag
                            'Existing, Dataview existing update, Dataview input update
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                                If intSourceCount >= intDestCount Then Exit For
                                ' The return value of ConvertItem is ignored because it rewrites
                                ' the passed item in place; the slot's TrackSetting and, when the
                                ' source has one, its TrackCounter are replaced by new objects
                                ' rather than edited.
                                ConvertItem(source, dest(arrIndex(intSourceCount)))
                                intSourceCount = intSourceCount + 1
                        End Select
                    Next
                End If

            End If

            ' Clears only the local alias; destList and the items updated through it are
            ' unaffected.
            dest = Nothing

            ' Returns how many destination items were overwritten, never more than the number of
            ' Registered slots found.
            Return intSourceCount

        End Function
#End Region

#Region "Convert item"
        ''' <summary>
        ''' set Version40 TrackInfo to Version60 TrackInfo
        ''' </summary>
        ''' <param name="source">Version40 TrackInfo class</param>
        ''' <param name="dest">Version60 TrackInfo class</param>
        ''' <returns>Version60 TrackInfo class</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV60.Device.UserAuth.CTrackInfo) As DataObjectV60.Device.UserAuth.CTrackInfo

            '前半．
            If source Is Nothing Then
                ' A Nothing source returns Nothing before any dest is created, so a passed-in dest
                ' is left untouched.
                Return Nothing
            End If
            If dest Is Nothing Then
                ' A Nothing dest means a new V60 item is built, as CreateCollection relies on;
                ' otherwise the caller's item is overwritten field by field.
                dest = New DataObjectV60.Device.UserAuth.CTrackInfo
            End If
            '後半．
            Dim ii As Integer
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any
                ' TrackSetting the dest already held is discarded.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                ' had, which matters for items reused by MoveCollection.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ii = 0
                        '．Type Counter
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from a new empty collection in source
                        ' order; an empty source list runs zero iterations (0 To -1) and leaves an
                        ' empty list, while each source counter list is read without a Nothing
                        ' check.
                        For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
                        Next
                        '「Copy」Type Counter
                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
                        Next
                        '「Print」Type Counter
                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
                        Next
                        '「ScanFax」Type Counter
                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter, while the four type counter
                        ' lists above go through ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
                        Next

                    End With
                End If


                ' The V40 EditFlag is mapped to the V60 value by CCommon.GetEditFlag rather than
                ' assigned directly, as the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'The counter of this Track is initialized. 
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' set Version40 TrackSetting to Version60 TrackSetting
        ''' </summary>
        ''' <param name="source">Version40 TrackSetting class></param>
        ''' <param name="dest">Version60 TrackSetting class</param>
        ''' <returns>Version60 TrackSetting class</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting

            '前半．
            If dest Is Nothing Then
                ' source is read without a Nothing check, so it must not be Nothing; dest is
                ' ByRef, so a caller passing a variable that holds Nothing also gets the new
                ' object back in that variable.
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            End If
            '比較するわけありません！
            With dest

                .TrackID = source.TrackID

                .TrackType = source.TrackType

                .TrackName = source.TrackName

                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword

                .TrackPassword = source.TrackPassword

                'Upper limit of Total Print
                With .TotalPrint
                    ' This and the following nested blocks write into sub-objects dest already
                    ' holds, so a newly constructed V60 setting has to provide non-Nothing
                    ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit
                    ' and custom pattern objects.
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

                'Item relating to Box Number Limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn

                    .Limit = source.BoxNumberLimit.Limit

                    .LimitOn = source.BoxNumberLimit.LimitOn

                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                with .FunctionLimit
                    ' The V40 print flags become V60 level strings: whenever ColorPrint.IsPrint is
                    ' True the result is "All" whatever BwPrint says, black-and-white printing
                    ' alone gives "BlackOnly", and neither gives "Off". Example: ColorPrint False
                    ' with BwPrint True sets copy, print-send and print all to "BlackOnly".
                    If (source.ColorPrint.IsPrint = TRUE AndAlso _
                          source.BwPrint.IsPrint = TRUE) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = FALSE AndAlso _
                        source.BwPrint.IsPrint = TRUE) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = TRUE AndAlso _
                        source.BwPrint.IsPrint = FALSE) then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and scan follow ColorSend.IsSend only; when colour sending is off
                    ' they fall back to "BlackOnly", never "Off".
                    If (source.ColorSend.IsSend = TRUE) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                end with

                'Custom pattern item of Copy AuthCustomPattern.EnableCopy
                With .CopyCustomPattern
                    ' Nothing is read from source for the custom patterns; both are always set
                    ' disabled, overwriting any value a reused dest held.
                    .IsEnable = FALSE
                End With

                'Custom pattern item of Scan AuthCustomPattern.EnableScan
                With .ScanCustomPattern
                    .IsEnable = FALSE
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' set Version40 TypeCounter to Version60 TypeCounterCollection
        ''' </summary>
        ''' <param name="source">Version40 TypeCounter class></param>
        ''' <param name="dest">Version60 TypeCounter class</param>
        ''' <returns>Version60 TypeCounter class</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            ' Same fill-or-create pattern as ConvertTrackSetting: the ByRef dest receives a new
            ' counter when it is Nothing, and source must not be Nothing since its fields are read
            ' directly.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' set Version40 SizeCounter to Version60 SizeCounterCollection
        ''' </summary>
        ''' <param name="source">Version40 SizeCounter class></param>
        ''' <param name="dest">Version60 SizeCounter class</param>
        ''' <returns>Version60 SizeCounter class</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

            ' Copies only SizeCode and Count; a Nothing dest is replaced with a new size counter
            ' that is also handed back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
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
