' Converts user-auth track records, with their settings and counters, from the V66s data objects
' into the V72 data objects. CreateCollection builds a new V72 list, while MoveCollection writes
' source records onto existing destination entries. Both use ConvertItem for each record, which
' calls ConvertTrackSetting once and ConvertTypeCounter or ConvertSizeCounter for each counter
' entry. IsMonochrome is passed down and changes only the EnableCopy2, EnablePrint2 and
' EnablePrintSend2 values.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4

Namespace V66stoV72.UserAuth
Public Class CTrack


    ''' <summary>
    ''' Converts each source item, in order, into a new V72 object, because ConvertItem is given
    ''' Nothing as its destination. A Nothing source item adds a Nothing entry. sourceList must not
    ''' be Nothing, because For Each reads it directly.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

        Dim destlist As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList
            destlist.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return destlist

    End Function


    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        ' Holds the indices of destination entries flagged Appended or Modified, in ascending
        ' order, with intChangeCount as its length.
        Dim intChangeArray() As Integer = Nothing
        Dim intChangeCount As Integer = 0
        Dim intSourceCount As Integer = 0
        Dim i As Integer

        With destList

            ' When intStartIndex is at or past the end of destList, nothing is written and 0 is
            ' returned.
            If (intStartIndex < .Count) Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot for each match. For example, with start
                            ' 2 and flagged entries at indices 3 and 5, it ends as {3, 5} and
                            ' intChangeCount is 2.
                            ReDim Preserve intChangeArray(intChangeCount)
                            intChangeArray(intChangeCount) = i
                            intChangeCount = intChangeCount + 1
                    End Select
                Next

                If (intChangeCount > 0) Then
                    ' Source items flagged Registered, Appended or Modified fill the collected
                    ' slots in order, and items with any other flag use no slot. With slots {3, 5}
                    ' and source flags Registered, other, Modified, the first item goes to index 3
                    ' and the third to index 5.
                    For Each sourceItem As DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so any further
                                ' eligible source items are not written.
                                If intSourceCount >= intChangeCount Then Exit For
                                ' Overwrites the existing destination object in place, which is
                                ' why the returned reference is ignored and the change appears in
                                ' destList.
                                Call ConvertItem(sourceItem, .Item(intChangeArray(intSourceCount)), IsMonochrome)
                                intSourceCount = intSourceCount + 1
                        End Select
                    Next
                End If

            End If

        End With

        ' The number of source items written, which is at most intChangeCount and is 0 when no
        ' slot was found.
        Return intSourceCount

    End Function


    ''' <summary>
    ''' Fills dest, or a new object when dest is Nothing, and returns it. A Nothing source returns
    ''' Nothing. TrackSetting is always replaced by a newly built object, even when dest already has
    ''' one.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo

        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
            ' held.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    'totalcounterlist
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is replaced with a fresh collection before it is filled,
                    ' so a reused dest never keeps old entries. Each source list must be
                    ' non-Nothing, and an empty one gives an empty list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'copycounterlist
                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'printcounterlist
                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'scanfaxcounterlist
                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'totalSizecounterlist
                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            ' The V66s and V72 edit flags are separate enum types, so the value is mapped through
            ' GetEditFlag rather than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function


    ''' <summary>
    ''' Copies each field from source, which must be non-Nothing along with its nested parts.
    ''' Because dest is ByRef, a caller variable holding Nothing receives the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested objects on dest (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit, FunctionLimit) are assigned into, not created, so they must already
            ' exist on dest.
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
                ' On a colour device, the three values are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, "BlackOnly" becomes "All" and any other value is
                    ' copied as is. For example, "BlackOnly" becomes "All", while "All" stays
                    ' "All".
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
                ' EnableScan2 and EnableFaxSend2 are copied the same way whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies CounterType and Count into dest, or into a new object when dest is Nothing. Because
    ''' dest is ByRef, the caller's variable also receives it. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but copies SizeCode and Count. It creates dest when it is
    ''' Nothing, and source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function

End Class
End Namespace
