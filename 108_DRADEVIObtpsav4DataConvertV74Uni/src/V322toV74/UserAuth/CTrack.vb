' Converts user-authentication track records, which hold settings and usage counters, from the
' V322 data objects into their V74 counterparts. CreateCollection builds a fresh V74 collection.
' MoveCollection instead writes converted source records into existing V74 entries flagged as
' appended. Both go through ConvertItem, which hands the settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Each converter fills a supplied
' destination object when one is given, creates a new one otherwise, and returns the object it
' filled; all members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V322toV74.UserAuth
    Public Class CTrack
#Region "CTrackInfoCollection"
        '/************************************************************************/
        '/* <TITLE>                                                              */
        '/*      New Copy Method                                                 */
        '/* <FUNC>                                                               */
        '/*      CreateCollection                                                */
        '/*                                                                      */
        '/* <IN>                                                                 */
        '/*      sourceList   : Source List Info                                 */
        '/*      IsMonochrome : check Monochrome                                 */
        '/*                                                                      */
        '/* <RV>                                                                 */
        '/*      New List Info                                                   */
        '/*                                                                      */
        '/************************************************************************/
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V74.Device.UserAuth.CTrackInfoCollection
            ' One new V74 item is created per source entry, in source order. A Nothing entry in
            ' the source list becomes a Nothing entry here, because ConvertItem returns Nothing
            ' for it.
            Dim destSub As New V74.Device.UserAuth.CTrackInfoCollection
            For Each srcSub As CTrackInfo In sourceList
                destSub.Add(ConvertItem(srcSub, Nothing, IsMonochrome))
            Next
            Return destSub
        End Function
        ''' <summary>
        ''' Returns the number of destination entries overwritten. Example: five destination
        ''' entries, start index 1, and entries 2 and 4 flagged Appended give slots {2, 4}. With
        ''' three qualifying source items, the first two fill entries 2 and 4, the third stops the
        ''' loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As V74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim nSourceCount As Integer
            Dim nDestCount As Integer
            ' Holds the indexes of the destination slots to fill, grown one element at a time by
            ' ReDim Preserve so its length always equals nSourceCount.
            Dim i() As Integer
            Dim m As Integer
            Dim d As V74.Device.UserAuth.CTrackInfoCollection

            d = destList

            nSourceCount = 0
            nDestCount = 0

            ' A start index beyond the last entry fills nothing and returns 0. The filled
            ' entries are changed in place, so the caller's collection itself is updated.
            If intStartIndex <= d.Count - 1 Then
                For m = intStartIndex To d.Count - 1
                    ' Only entries whose edit flag is Appended are collected as slots, and every
                    ' other destination entry keeps its contents untouched.
                    Select Case d.Item(m).EditFlag
                        Case V74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             V74.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve i(nSourceCount)
                            i(nSourceCount) = m
                            nSourceCount = nSourceCount + 1
                    End Select
                Next m

                If nSourceCount > 0 Then
                    ' Source entries with NoChange_, Change_ or Delete_ fill those slots one by
                    ' one in source order, and other edit flags are skipped. Qualifying items
                    ' beyond the last slot are not converted.
                    For Each srcSub As CTrackInfo In sourceList
                        Select Case srcSub.EditFlag
                            Case V322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V322.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Stops as soon as every collected slot has been filled, so
                                ' nDestCount never exceeds nSourceCount and the slot array is
                                ' never read past its end.
                                If nDestCount >= nSourceCount Then Exit For
                                ' The destination entry is filled in place. The returned reference
                                ' is that same object, so it is discarded.
                                ConvertItem(srcSub, d.Item(i(nDestCount)), IsMonochrome)

                                nDestCount = nDestCount + 1

                        End Select
                    Next
                End If
            End If
            ' Clears only the local reference; the caller's collection is left as it is.
            d = Nothing
            Return nDestCount
        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns that object, so the same call serves both CreateCollection and
        ''' MoveCollection.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As V74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V74.Device.UserAuth.CTrackInfo
            Dim d As V74.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If

            If dest Is Nothing Then
                dest = New V74.Device.UserAuth.CTrackInfo
            End If

            d = dest

            With d
                ' Nothing is passed as the destination, so a newly created setting replaces
                ' whatever setting dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps its current TrackCounter. Otherwise a
                ' new counter object replaces it.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V74.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        ' Each of the five lists is rebuilt empty and refilled by index. An empty
                        ' source list therefore yields an empty destination list, and any counters
                        ' the destination held before are dropped.
                        .TotalCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is translated through the shared common helper rather than
                ' assigned directly, because the V322 and V74 flag enumerations are separate
                ' types.
                .EditFlag = V322toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the newly created setting is also handed back
        ''' through the argument as well as returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting,
                                                     ByRef dest As V74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As V74.Device.UserAuth.Parameter.CTrackSetting

            Dim d As V74.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New V74.Device.UserAuth.Parameter.CTrackSetting
            End If
            d = dest

            With d
                ' Identity, name and password fields plus the print, send and box limits are
                ' copied value for value. The function-limit strings further down are derived from
                ' the permissions instead.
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    'Color Copy
                    'Color Scan
                    'Color Print
                    If IsMonochrome = False Then

                        ' In a single-line If, every statement joined by colons after Then is
                        ' conditional. The four conditions cover each combination exactly once, so
                        ' each of the three values is always set.
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then _
                            .EnableCopy2 = "All" : .EnableScan2 = "All" : .EnablePrint2 = "All"

                        If source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then _
                            .EnableCopy2 = "BlackOnly" : .EnableScan2 = "BlackOnly" : .EnablePrint2 = "BlackOnly"

                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then _
                            .EnableCopy2 = "All" : .EnableScan2 = "All" : .EnablePrint2 = "All"

                        If source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = False Then _
                            .EnableCopy2 = "Off" : .EnableScan2 = "Off" : .EnablePrint2 = "Off"
                        'Fax Send
                        'PrintEx Send
                        If source.ColorSend.IsSend = True Then
                            ' Fax and print sending follow only the color-send permission: All
                            ' when it is set, BlackOnly otherwise.
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        ' On a monochrome device, copy, print and print sending are always All.
                        ' Scan and fax sending follow the color-send permission: All when set,
                        ' BlackOnly otherwise.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        'Scan
                        'Fax Send

                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If

                End With

                '5.2モデルが引き継がれるので問答無用でFalseで設定
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, a newly created object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                                    ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter) As V74.Device.UserAuth.Parameter.CTypeCounter
            Dim d As V74.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V74.Device.UserAuth.Parameter.CTypeCounter
            End If
            d = dest

            With d
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count into a
        ''' supplied or newly created object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                                    ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter) As V74.Device.UserAuth.Parameter.CSizeCounter
            Dim d As V74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V74.Device.UserAuth.Parameter.CSizeCounter
            End If
            d = dest

            With d
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
