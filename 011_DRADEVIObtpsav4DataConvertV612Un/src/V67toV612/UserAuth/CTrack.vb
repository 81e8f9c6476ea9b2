' Converts user-authentication track records from the V67 data objects into the V612 data objects.
' CreateCollection builds a new destination collection item by item, while MoveCollection
' overwrites selected items already in a destination list. Both go through ConvertItem, which
' rebuilds the track setting through ConvertTrackSetting and, when the source has one, the track
' counter, using ConvertTypeCounter and ConvertSizeCounter for its counter lists. IsMonochrome is
' passed down unchanged until ConvertTrackSetting, which uses it to rewrite colour restrictions.
' All methods are shared and keep no state between calls.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V67toV612.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The result keeps the source count and order; because ConvertItem returns Nothing for a
        ''' Nothing source item, such an item becomes a Nothing entry rather than being skipped.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As SrcAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DstAuth.CTrackInfoCollection
            Dim ret As New DstAuth.CTrackInfoCollection
            For Each source As SrcAuth.CTrackInfo In sourceList
                ret.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Pairs qualifying destination slots with qualifying source items in order, overwrites
        ''' each slot in place and returns how many were overwritten. Example: start 2, destination
        ''' items 2, 3 and 4 flagged Modified, Deleted and Appended give slots {2, 4}; source flags
        ''' Registered, Appended and Deleted then fill slot 2 from the first source item, skip the
        ''' second, fill slot 4 from the third, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DstAuth.CTrackInfoCollection, intStartIndex As Integer, IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' intIndexes collects the qualifying destination indexes and intIndexSize is both
            ' their count and the next free position.
            Dim intIndexes() As Integer = Nothing, intIndexSize As Integer = 0
            Dim intCount As Integer = 0
            With destList
                ' Filling runs only when the start index is at or below the last index. For a list of 5
                ' items, start indexes 0 to 4 qualify, while 5 or more return 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' Growing the upper bound to intIndexSize adds exactly one element for the
                        ' index stored next.
                        ReDim Preserve intIndexes(intIndexSize)
                        intIndexes(intIndexSize) = i
                        intIndexSize += 1
                    Next
                    If intIndexSize > 0 Then
                        For Each source As SrcAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                                    ' Source items left over once every slot is filled are
                                    ' ignored; if sources run out first, the remaining slots keep
                                    ' their old contents.
                                    If intCount >= intIndexSize Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing destination object itself.
                                    ConvertItem(source, .Item(intIndexes(intCount)), IsMonochrome)
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCount
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. dest is passed by value, so
        ''' a newly created object reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(source As SrcAuth.CTrackInfo, dest As DstAuth.CTrackInfo, IsMonochrome As Boolean) As DstAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DstAuth.CTrackInfo
            End If
            Dim i As Integer
            With dest
                ' Passing Nothing always creates a fresh setting object, replacing any setting the
                ' destination held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, the destination's TrackCounter is left as it
                ' was, so an item reused by MoveCollection keeps its previous counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DstAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each list is rebuilt from empty, so its length matches the source. The
                        ' source lists are read without a null check, so all five must exist
                        ' whenever TrackCounter does.
                        .TotalCounterList = New DstAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DstAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DstAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DstAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DstAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The flag goes through the shared helper instead of a direct copy because the
                ' source and destination enums come from different namespaces.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting group field by field; source and each of its groups must be
        ''' non-Nothing. dest is ByRef, so a setting created here is also written back to the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As SrcAuth.Parameter.CTrackSetting, ByRef dest As DstAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DstAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DstAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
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
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' On colour devices the three values are copied as they are. On monochrome
                    ' devices "BlackOnly" becomes "All" and any other value passes through
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied regardless of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the type and count; an existing dest is overwritten in place, and a new one is
        ''' written back through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As SrcAuth.Parameter.CTypeCounter, ByRef dest As DstAuth.Parameter.CTypeCounter) As DstAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DstAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, with the paper size code in place of the counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As SrcAuth.Parameter.CSizeCounter, ByRef dest As DstAuth.Parameter.CSizeCounter) As DstAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DstAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
