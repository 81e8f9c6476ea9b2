' Converts user-authentication track records from the V63 data objects into the V612 data objects.
' CreateCollection builds a new V612 collection from a source collection, while MoveCollection
' writes converted data into items that already sit in a V612 collection. Both go through
' ConvertItem, which hands the settings to ConvertTrackSetting and each counter to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down from the
' collection methods to ConvertTrackSetting, where it changes how three function-limit strings are
' mapped. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.Common

Namespace V63toV612.UserAuth
    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        ''' <param name="sourceList">Type collection to be converted</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>Type collection after converting</returns>
        ''' <remarks>CreateCollection</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
            ' The result is always a new collection, so nothing from any earlier V612 data is
            ' reused here.
            Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a fresh V612 item;
                ' items keep the source enumeration order, and a Nothing source item adds Nothing
                ' because ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            ' An empty source gives an empty collection; sourceList itself must not be Nothing,
            ' since For Each reads it directly.
            Return destList
        End Function

#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Convert collection from current version to previous version
        ''' If in updated collection exist a item then call convert and update it
        ''' </summary>
        ''' <param name="sourceList">Source collection</param>
        ''' <param name="destList">Target collection</param>
        ''' <param name="intStartIndex">Index contain first item new added in current version</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>If large zero, exist item update and else not exist</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' intCount counts the items converted, serves as the position into intUpdateList, and
            ' is the return value.
            Dim intCount As Integer = 0


            ' intUpdateList holds the indexes in destList of items that may receive data, and
            ' intUpdateIndex is its current length.
            Dim intUpdateList() As Integer = Nothing
            Dim intUpdateIndex As Integer = 0

            With destList
                'Add index of update item to intUpdateList
                If intStartIndex <= destList.Count - 1 Then
                    ' Only items from intStartIndex to the end are scanned; if intStartIndex is
                    ' past the last index, nothing is scanned and 0 is returned.
                    For i = intStartIndex To destList.Count - 1
                        ' Modified and Registered fall through their empty Case branches to the
                        ' append below, and every other flag skips the item. For example, with
                        ' intStartIndex 2 and flags Registered, other, Modified at indexes 2, 3
                        ' and 4, the list becomes {2, 4}.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                'Do not insert in List
                                Continue For
                        End Select

                        ' ReDim Preserve grows the array by one slot and keeps the indexes already
                        ' stored.
                        ReDim Preserve intUpdateList(intUpdateIndex)

                        intUpdateList(intUpdateIndex) = i
                        intUpdateIndex += 1
                    Next

                    'If not exist update item then not execute
                    If intUpdateIndex > 0 Then
                        ' Source and target items are paired by order: the nth qualifying source
                        ' item is written into the item at the nth recorded index. With the list
                        ' {2, 4}, the first Appended or Modified source item goes into destList(2)
                        ' and the second into destList(4).
                        For Each sourceItem As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Source items with any other edit flag are passed over and use up
                                ' no target slot.
                                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                                    'Convert item data
                                    If intCount >= intUpdateIndex Then Exit For
                                    ' ConvertItem writes into the existing item object, so the
                                    ' changes appear in destList without reassignment and the
                                    ' return value can be ignored. Extra qualifying source items
                                    ' beyond the recorded slots are dropped, and if the source
                                    ' runs out first the remaining slots keep their old data.
                                    ConvertItem(sourceItem, .Item(intUpdateList(intCount)), IsMonochrome)

                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of items updated. For example, 2 recorded slots and 3 qualifying
            ' source items give 2, and 0 means nothing was updated.
            Return intCount
        End Function

#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Convert item from current version to previous version
        ''' </summary>
        ''' <param name="source">Current version item</param>
        ''' <param name="dest">Previous version item</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>Converted item</returns>
        ''' <remarks>ConvertItem</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
            ' A Nothing source gives Nothing, and any supplied target is left as it was.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When no target is given, a new V612 item is created; otherwise the caller's item is
            ' filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer

            ' TrackSetting is always rebuilt as a new object because Nothing is passed as its
            ' target, so a reused item loses its previous setting object.
            With dest

                'Convert track setting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                'Convert track counter
                If Not source.TrackCounter Is Nothing Then
                    ' A counter is only built when the source has one; otherwise a reused item
                    ' keeps its previous TrackCounter.
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'Convert total counter
                        i = 0
                        ' Each counter list is replaced with a new collection, so counts on a
                        ' reused item are overwritten, not merged, and source order is kept.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'Convert copy counter
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'Convert print counter
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'Convert scan fax counter
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'Convert total size counter
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection

                        ' Size counters use ConvertSizeCounter; the other four lists use
                        ' ConvertTypeCounter.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The V63 edit flag is translated to the V612 enumeration through
                ' CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

#End Region

#Region "ConvertTrackSetting"
        ''' <summary>
        ''' Convert TrackSetting
        ''' </summary>
        ''' <param name="source">Current version</param>
        ''' <param name="dest">Previous version</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>ConvertTrackSetting</returns>
        ''' <remarks>ConvertTrackSetting</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller that passes a variable holding Nothing gets the new
            ' object back in it; ConvertItem passes Nothing and uses only the return value. source
            ' and its nested members are read without checks and must not be Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                'Convert TotalPrint
                With .TotalPrint
                    ' TotalPrint and the other nested members are written through rather than
                    ' replaced, so the target's nested objects must already exist.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Convert BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Convert ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Convert ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Convert BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn

                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'Convert FunctionLimit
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

                    ' For a colour target, the three copy and print limit strings are copied
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For a monochrome target, "BlackOnly" is widened to "All" and any other
                        ' value passes through. For example, EnableCopy2 "BlackOnly" becomes
                        ' "All", while any other EnableCopy2 value is copied as it is.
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
                    ' Scan and fax send limits are copied whatever the value of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2

                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function

#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' Convert type counter data
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' This follows the same pattern as ConvertTrackSetting: a Nothing target is replaced
            ' by a new object that the ByRef parameter also receives, and only CounterType and
            ' Count are copied.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        ''' Convert size counter data
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and its count into a new
            ' or given V612 size counter.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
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
