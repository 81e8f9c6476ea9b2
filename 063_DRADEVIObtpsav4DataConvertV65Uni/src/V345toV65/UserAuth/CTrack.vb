' Converts user-auth track records, meaning their settings and usage counters, from V345 data
' objects into V65 data objects. CreateCollection builds a new V65 list by converting each source
' item into a fresh object. MoveCollection instead overwrites destination entries already in the
' list, pairing them in order with source entries. Both paths send every item through ConvertItem,
' which hands the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V345toV65.Common

Namespace V345toV65.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean _
            ) As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            Dim newList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim item As DataObjectV345.Device.UserAuth.CTrackInfo

            ' Every source item gives one entry in order. ConvertItem returns Nothing for a
            ' Nothing item, so such an item adds a Nothing entry to the list rather than being
            ' skipped.
            For Each item In sourceList
                newList.Add(ConvertItem( _
                    item, _
                    Nothing, _
                    IsMonochrome))
            Next item

            Return newList
        End Function

        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean _
            ) As Integer

            Dim i As Integer
            ' Holds the destination indices that may be overwritten. ReDim Preserve grows the
            ' array by one slot for each match.
            Dim tempIndex() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim destIndex As Integer = 0
            Dim item As DataObjectV345.Device.UserAuth.CTrackInfo

            With destList
                ' コピー先(新データ)の追加幅を取得
                If intStartIndex > .Count - 1 Then
                    Exit Function
                End If
                ' Only entries flagged Appended or Modified from intStartIndex onward become
                ' targets. For example, flags [Appended, Registered, Modified] with start 0 give
                ' tempIndex {0, 2} and indexCount 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve tempIndex(indexCount)
                            tempIndex(indexCount) = i
                            indexCount += 1
                    End Select
                Next
                ' 追加
                If indexCount > 0 Then
                    For Each item In sourceList
                        ' Source entries with any flag other than these three are skipped and do
                        ' not use up a target slot.
                        Select Case item.EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so any further
                                ' eligible source entries are dropped.
                                If destIndex >= indexCount Then Exit For
                                ' The return value is not used. The call relies on ConvertItem
                                ' filling the object already held at that index, which includes
                                ' replacing its EditFlag with the converted source flag.
                                ConvertItem(item, .Item(tempIndex(destIndex)), IsMonochrome)
                                destIndex += 1
                        End Select
                    Next
                End If
            End With

            ' This is the number of destination entries overwritten. In the example above, with
            ' three eligible source entries it is 2, capped by indexCount.
            Return destIndex
        End Function

        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean _
            ) As DataObjectV65.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any passed dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CTrackInfo

            Dim i As Integer

            With dest
                ' Nothing is passed as the target, so a new setting object always replaces any
                ' setting dest already had. source.TrackSetting is dereferenced without a check.
                .TrackSetting = ConvertTrackSetting( _
                    source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is not touched. A reused dest
                ' therefore keeps its previous counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each of the five counter lists is replaced by a new collection and
                        ' filled in source order. Each source list is read through Count, so none
                        ' of them may be Nothing.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i

                    End With
                End If
                ' The edit flag is translated by the Common helper, not copied, because the V345
                ' and V65 enums are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable gets the new object back through
        ''' that variable as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean _
            ) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are
                ' written in place and not created here, so they must already exist on dest. Their
                ' source counterparts must also be non-null.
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
                    ' On a colour device, copy, scan and print are set to "All" whenever colour
                    ' printing is allowed, "BlackOnly" when only black-and-white printing is
                    ' allowed, and "Off" when neither is. For example, ColorPrint.IsPrint False
                    ' with BwPrint.IsPrint True gives "BlackOnly" for all three.
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and print send follow only the colour-send permission: "All"
                        ' when it is allowed and "BlackOnly" otherwise.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device the print permissions are ignored. Copy, print
                        ' and print send are always "All", while scan and fax send follow the
                        ' colour-send permission.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Custom patterns are always disabled, because no V345 value is read for them.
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
        ''' Copies counter type and count. The source must be non-null, and a Nothing dest is
        ''' replaced by a new object that is also returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
            ) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, copying size code and count into a given or
        ''' newly created object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
            ) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
