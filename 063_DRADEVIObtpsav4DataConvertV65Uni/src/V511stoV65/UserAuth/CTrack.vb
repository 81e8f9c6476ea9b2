' Converts user-authentication track records from the V511s data object model into the V65 model.
' CreateCollection builds a new V65 collection from a source collection. MoveCollection instead
' writes converted source records over existing V65 entries that are flagged as appended or
' modified. Both go through ConvertItem, which hands the setting part to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down
' through every level, and it only changes how the function limits in the track setting are
' derived.
Option Explicit On
Option Infer Off
Option Strict On

Namespace V511stoV65.UserAuth
    ''' <summary>
    ''' Holds no fields and only shared functions, so the conversions carry no state from one call
    ''' to the next.
    ''' </summary>
    Public Class CTrack
        'Conversion Collection of CTrackInfo class

        '---- Add Start 2014.08.04 ----------------
        'CreateCollection
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                                  ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
            ' Every source item gets a new destination object, because ConvertItem is given
            ' Nothing as the target.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, and that Nothing is
                ' still added, so positions in both lists stay aligned.
                destList.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return destList
        End Function
        '---- Add End 2014.08.04 ----------------

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer
            ' Fills existing destination slots in place rather than appending. First it collects,
            ' in ascending order, the indices at or after intStartIndex whose flag is Appended or
            ' Modified. Then it converts source records flagged Registered or Modified into those
            ' slots, one by one. The return value is the number of slots overwritten. That is at
            ' most the number collected, and it is fewer when the source runs out of matching
            ' records.
            Dim i As Integer
            Dim intArray() As Integer = Nothing
            Dim intEditCount As Integer = 0
            Dim intConvertedIndex As Integer = 0

            With destList
                ' The scan runs only when intStartIndex is below .Count. Otherwise nothing is
                ' converted and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        'Edit Flag Check
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one element per hit, so the indices stay in
                                ' list order and slots are filled front to back.
                                ReDim Preserve intArray(intEditCount)
                                intArray(intEditCount) = i
                                intEditCount += 1
                        End Select
                    Next i

                    ' For example, take intStartIndex 1 and destination flags Registered,
                    ' Appended, Registered, Modified. The array becomes {1, 3}, the first two
                    ' matching source records go into items 1 and 3, and 2 is returned.
                    If intEditCount > 0 Then
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' ConvertItem writes into the existing destination object, so
                                    ' destList is updated without using the return value. The
                                    ' slot's EditFlag is also replaced by the one mapped from the
                                    ' source record.
                                    CTrack.ConvertItem(item, .Item(intArray(intConvertedIndex)), IsMonochrome)

                                    intConvertedIndex += 1
                                    ' Stops once every collected slot is used, so any further
                                    ' matching source records are ignored.
                                    If intConvertedIndex >= intEditCount Then Exit For
                            End Select
                        Next
                    End If
                End If
            End With

            Return intConvertedIndex
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo, _
                                         ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
            ' Fills dest from source and returns it, creating dest when it is Nothing.
            ' CreateCollection passes Nothing, while MoveCollection passes an existing item to be
            ' overwritten.
            Dim i As Integer

            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

            With dest
                ' Starting from Nothing makes ConvertTrackSetting build a new setting, so a reused
                ' dest has its TrackSetting replaced rather than edited.
                Dim tempTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting = Nothing

                'Track Setting
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, tempTrackSetting, IsMonochrome)

                'Track Counter
                If source.TrackCounter IsNot Nothing Then
                    ' The counter and all its lists are rebuilt from scratch, so old entries on a
                    ' reused dest are dropped. When the source has no counter, the dest keeps
                    ' whatever counter it already had.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        'Type Counter
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must be non-null. An empty list yields an empty
                        ' destination list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            Dim tempTotal As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

                            ' A local declared inside a VB loop keeps its value between passes.
                            ' Without this reset, ConvertTypeCounter would overwrite the previous
                            ' entry's object and the same instance would be added again.
                            tempTotal = Nothing
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), tempTotal))
                        Next i

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            Dim tempCopy As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

                            tempCopy = Nothing
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), tempCopy))
                        Next i

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            Dim tempPrint As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

                            tempPrint = Nothing
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), tempPrint))
                        Next i

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            Dim tempScanFax As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

                            tempScanFax = Nothing
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), tempScanFax))
                        Next i

                        'Size Counter
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Passing Nothing to the ByRef parameter gives each size entry its own
                            ' new counter.
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If

                ' The source and destination flags are different enum types, so the value goes
                ' through the shared mapping rather than being assigned.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V511stoV65.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByVal IsMonochrome As Boolean) _
                                                     As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            ' The source and its sub-objects are read without null checks, so they must all be
            ' set. The sub-objects of dest such as TotalPrint and FunctionLimit are written
            ' directly, so they must exist on the object dest refers to. Because dest is ByRef, a
            ' newly created setting is also handed back through the caller's variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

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
                    ' In colour mode the copy, print and print-send limits come from the two
                    ' IsPrint flags. In monochrome mode they are set to All.
                    If IsMonochrome = False Then
                        'ColorPrint と BWPrintの組み合わせで項目を設定
                        '   ColorPrint.IsPrint  BwPrint.ISPrint     EnableCopy2等項目設定
                        '       1                   1               All
                        '       0                   1               BlackOnly
                        '       1                   0               All
                        '       0                   0               Off
                        If source.ColorPrint.IsPrint = True AndAlso _
                              source.BwPrint.IsPrint = True Then
                            ' ColorPrint.IsPrint alone decides All, whatever BwPrint says. For
                            ' example, colour True with black and white False still gives All.
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso _
                                   source.BwPrint.IsPrint = True Then
                            ' Only black-and-white printing allowed maps to BlackOnly.
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso _
                                  source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            ' Neither kind of printing allowed is the only case that yields Off.
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and scan are never Off. They are All when colour sending is
                        ' allowed, and BlackOnly otherwise.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        ' Monochrome mode ignores both IsPrint flags for these three limits.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        ' The same send rule as colour mode applies, so ColorSend.IsSend still
                        ' picks All or BlackOnly here.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If
                End With

                'Custom Pattern
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, and no source field is read for them.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        '     Type Counter
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            ' Reuses the caller's counter when one is given, and otherwise creates one and returns
            ' it through the ByRef parameter. Only the type and the count are carried over.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ' Size Counter
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) _
                                                     As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same reuse-or-create rule as ConvertTypeCounter, copying only the size
            ' code and the count.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
