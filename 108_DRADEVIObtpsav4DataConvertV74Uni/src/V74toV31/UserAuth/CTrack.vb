' Converts user-auth track data (track settings, per-type and per-size counters, and edit flags)
' from V74 objects into V31 objects. CreateCollection builds a new V31 collection from a V74 one,
' while MoveCollection writes V74 items into chosen entries of an existing V31 collection. Both go
' through ConvertItem, which hands the setting and counter parts to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. Each of these fills the destination it is given, or
' creates a new one when given Nothing. All members are Shared and no state is kept between calls.
#Region " Imports "

Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Imports V74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

#End Region

Namespace V74toV31.UserAuth
    ''' <summary>
    ''' Holds only Shared functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CTrack

#Region "CreateCollection"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Convert from source CTrackInfoCollection to dest CTrackInfoCollection </summary>
        ''' <param name="sourceList">Source as V74.CTrackInfoCollection</param>
        ''' <returns>CTrackInfoCollection</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V74.CTrackInfoCollection) As V31.CTrackInfoCollection

            ' Each source item is passed with a Nothing destination, so every entry is a new V31
            ' object and the source is never aliased. A Nothing item is still added, as a Nothing
            ' entry. sourceList itself must not be Nothing, because For Each over Nothing throws.
            Dim result As V31.CTrackInfoCollection = New V31.CTrackInfoCollection()
            For Each item As V74.CTrackInfo In sourceList
                result.Add(ConvertItem(item, Nothing))
            Next
            Return result

        End Function

#End Region

#Region "MoveCollection"

        ''' <summary>
        ''' Returns how many source items were written into destList; entries are updated in place
        ''' and never added or removed. Example: destination flags [Registered, Modified, Appended,
        ''' Modified] with intStartIndex 1 give slots 1, 2 and 3. If five source items qualify, only
        ''' the first three are written and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V74.CTrackInfoCollection, ByRef destList As V31.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Variable
            Dim intArrDestUpdateUser() As Integer = Nothing
            ' Counts the qualifying destination slots and is always the length of
            ' intArrDestUpdateUser; the loop below never converts more than this many items.
            Dim intDestUpdateCount As Integer = 0
            Dim intCount As Integer = 0

            ' Find update track.
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    For intIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case V31Common.CEnumDefine.EEditFlag.Modified, V31Common.CEnumDefine.EEditFlag.Appended
                                ' Grows the slot array by one per match and keeps earlier entries,
                                ' so slots stay in ascending destination order.
                                ReDim Preserve intArrDestUpdateUser(intDestUpdateCount)  ' Redim at update
                                intArrDestUpdateUser(intDestUpdateCount) = intIndex ' Get data at update.
                                intDestUpdateCount += 1
                        End Select
                    Next
                    If intDestUpdateCount > 0 Then
                        ' Update source to dest.
                        For Each src As V74.CTrackInfo In sourceList
                            Select Case src.EditFlag
                                Case V74Common.CEnumDefine.EEditFlag.Registered, V74Common.CEnumDefine.EEditFlag.Modified, V74Common.CEnumDefine.EEditFlag.Appended
                                    ' The nth source entry flagged NoChange, Change or Add is
                                    ' written into the nth destination entry flagged Change or
                                    ' Add, matched by position and not by TrackID. Qualifying
                                    ' items beyond the last slot are not converted.
                                    If intCount >= intDestUpdateCount Then Exit For
                                    ' The existing destination object is overwritten field by
                                    ' field, including its EditFlag, which becomes the mapped
                                    ' source flag. Its TrackSetting is replaced by a new object
                                    ' rather than updated.
                                    ConvertItem(src, .Item(intArrDestUpdateUser(intCount)))
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Equals the number of items converted, which is at most intDestUpdateCount and is 0
            ' when no destination slot qualified.
            Return intCount
        End Function
#End Region

#Region "ConvertItem"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Convert from source CTrackInfo to dest CTrackInfo. </summary>
        ''' <param name="source">Source as V74.CTrackInfo</param>
        ''' <param name="dest">Dest as V3.1.CTrackInfo</param>
        ''' <returns>V31.CTrackInfo</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V74.CTrackInfo, ByVal dest As V31.CTrackInfo) As V31.CTrackInfo
            ' A missing source leaves dest untouched and returns Nothing, so CreateCollection adds
            ' a Nothing entry for it.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V31.CTrackInfo

            With dest
                ' Nothing is passed, so a fresh setting object always replaces whatever dest held
                ' before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is left as it was: the default
                ' for a new object, or the previous value when MoveCollection reuses an entry.
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter object and new lists are built, so old counts in dest are
                    ' discarded rather than merged. An empty source list gives an empty
                    ' destination list, because the loop from 0 to -1 runs zero times.
                    .TrackCounter = New V31.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        '//Total
                        .TotalCounterList = New V31.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        '//Copy
                        .CopyCounterList = New V31.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        '//Print
                        .PrintCounterList = New V31.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        '//Scan&Fax
                        .ScanFaxCounterList = New V31.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        '//Total Size counter
                        .TotalSizeCounterList = New V31.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If

                ' Set after the counters; the V74 flag is translated through the shared common
                ' mapping rather than copied directly.
                .EditFlag = UnityToUnity.V74toV31.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

#Region "Convert track setting"
        ''' <summary>
        ''' source and all its sub-objects must be non-Nothing because they are read without checks.
        ''' dest is ByRef, so a caller passing a Nothing variable receives the newly created object
        ''' in it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V74.Parameter.CTrackSetting, ByRef dest As V31.Parameter.CTrackSetting) As V31.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New V31.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                '//Total Print funcs
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '//Black print funcs
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This value and the one copied into ColorPrint.IsPrint are always overwritten
                    ' below by the FunctionLimit rules.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '//Color print funcs
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '//Color send funcs
                With .ColorSend
                    ' Always overwritten below by the fax/scan rule.
                    .IsSend = source.ColorSend.IsSend
                End With
                '//Box number limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' "All" on any of the three settings wins over "BlackOnly" on another.
                    ' Example: EnableCopy2 = "BlackOnly" and EnablePrint2 = "All" gives colour and
                    ' black printing both True. String.Equals is case-sensitive, and a Nothing
                    ' value simply fails to match, falling through to the next test.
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

                    ' Only "All" turns colour sending on; "BlackOnly" on fax or scan leaves it
                    ' False.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest
        End Function

#End Region

#Region "Convert Type Counter"
        ''' <summary>
        ''' Copies the counter type and count unchanged. dest is ByRef, so a Nothing destination
        ''' variable receives the new object; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V74.Parameter.CTypeCounter, ByRef dest As V31.Parameter.CTypeCounter) As V31.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V31.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

#Region "Convert Size Counter"
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V74.Parameter.CSizeCounter, ByRef dest As V31.Parameter.CSizeCounter) As V31.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V31.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
