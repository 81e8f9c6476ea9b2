' Converts user-authentication track records from the v3 data objects into their v4 counterparts.
' CreateCollection builds a new v4 collection by passing each source entry through ConvertItem,
' while MoveCollection writes converted source entries over existing v4 entries in place.
' ConvertItem builds the setting with ConvertTrackSetting and the counter lists with
' ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag through
' Common.CCommon.GetEditFlag. Every member is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V32toV611.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Returns a new collection with one converted entry per source entry, in source order, so
        ''' an empty source gives an empty collection. ConvertItem returns Nothing for a Nothing
        ''' entry, and that result is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
            Dim destList As New v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem))
            Next sourceItem

            Return destList
        End Function

        ''' <summary>
        ''' Pairs, in order, destination entries from intStartIndex onward flagged Appended or
        ''' Modified with source entries flagged Appended, Registered or Modified. Each pair is
        ''' overwritten in place, and the function returns how many entries were written. Only the
        ''' items of destList change; the reference itself is not reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Dim i As Integer
            ' index starts as Nothing and grows by one element per matching slot through ReDim
            ' Preserve, so it ends up holding exactly intCount destination positions in ascending
            ' order.
            Dim index() As Integer = Nothing

            Dim intCount As Integer = 0
            Dim intMoveCount As Integer = 0

            ' Nothing is moved unless intStartIndex is at or below destList.Count - 1. For example,
            ' with 5 records the start must be 4 or less; otherwise the function returns 0.
            If intStartIndex <= destList.Count - 1 Then

                For i = intStartIndex To destList.Count - 1
                    ' Example: with start 2 and flags Registered, Appended, Modified, Appended at
                    ' positions 2 to 5, index becomes {3, 4, 5} and intCount is 3.
                    Select Case destList.Item(i).EditFlag
                        Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified

                            ReDim Preserve index(intCount)

                            index(intCount) = i
                            intCount = intCount + 1

                        Case Else
                    End Select
                Next i

                ' With no eligible slot the source is never scanned and 0 is returned.
                If intCount > 0 Then

                    For Each sourceItem As v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                        ' Source entries with any other flag are skipped and do not use up a slot.
                        Select Case sourceItem.EditFlag
                            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The existing destination object is passed in, so ConvertItem
                                ' fills it in place and the collection keeps the same instance at
                                ' that position.
                                ConvertItem(sourceItem, destList.Item(index(intMoveCount)))
                                intMoveCount = intMoveCount + 1
                                ' Stops once every collected slot is filled, and later source
                                ' entries are ignored. If the source runs out first, the remaining
                                ' slots keep their old contents and the result is below intCount.
                                If intMoveCount >= intCount Then Exit For

                            Case Else
                        End Select

                    Next sourceItem
                End If
            End If

            Return intMoveCount

        End Function

        ''' <summary>
        ''' Fills dest when it is given, otherwise a new object, and returns it. When source is
        ''' Nothing it returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                                           Optional ByVal dest As v4.DataObjectV611.Device.UserAuth.CTrackInfo = Nothing _
                                           ) As v4.DataObjectV611.Device.UserAuth.CTrackInfo
            Dim intCount As Integer

            If (source Is Nothing) Then Return Nothing
            If (dest Is Nothing) Then dest = New v4.DataObjectV611.Device.UserAuth.CTrackInfo()

            With dest
                ' No dest is passed here, so a freshly built setting replaces any setting a reused
                ' dest already held. source.TrackSetting must not be Nothing, because
                ' ConvertTrackSetting reads it without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting)

                ' When the source has no counter, a reused dest keeps its previous TrackCounter
                ' unchanged.
                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object is made each time, so lists from a reused dest are
                    ' replaced rather than appended to.
                    .TrackCounter = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intCount = 0
                        .TotalCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection

                        ' Each type-counter list is copied element by element in the same order,
                        ' producing new v4 counter objects. The same pattern is used for the copy,
                        ' print and scan/fax lists below.
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount)))
                        Next intCount

                        .CopyCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount)))
                        Next intCount

                        .PrintCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount)))
                        Next intCount

                        .ScanFaxCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount)))
                        Next intCount


                        ' Size counters use ConvertSizeCounter instead, keeping the size code
                        ' together with its count.
                        .TotalSizeCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection

                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount)))
                        Next intCount

                    End With
                End If

                ' The v3 flag is translated to the v4 enum by the shared helper. MoveCollection
                ' picks its slots by these v4 flags on later calls.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, password and limit fields, then derives the v4 FunctionLimit
        ''' strings from the v3 print and send permissions. The nested objects of dest (TotalPrint,
        ''' BwPrint and so on) must already exist, since they are written without being created.
        ''' Because dest is ByRef, a new object created here is also assigned back to the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                   Optional ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting = Nothing _
                                                   ) As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

            If (dest Is Nothing) Then dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting()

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
                    ' Colour permission wins: whenever ColorPrint.IsPrint is True the three
                    ' settings become "All", whatever BwPrint says. For example, colour False and
                    ' black-and-white True gives "BlackOnly" for copy, print-send and print, and
                    ' both False gives "Off".
                    If (source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (Not source.ColorPrint.IsPrint) AndAlso _
                        (source.BwPrint.IsPrint) Then

                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint) AndAlso _
                        (Not source.BwPrint.IsPrint) Then

                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If


                    ' Fax send and scan never become "Off": a True ColorSend.IsSend gives "All"
                    ' and False gives "BlackOnly".
                    If (source.ColorSend.IsSend) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Both custom patterns are switched off unconditionally, and no source value is
                ' read for them.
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
        ''' Copies the counter type and count into dest, or into a new object when dest is Nothing.
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  Optional ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter = Nothing _
                                                  ) As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same as ConvertTypeCounter, but for a size counter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  Optional ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter = Nothing _
                                                  ) As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
