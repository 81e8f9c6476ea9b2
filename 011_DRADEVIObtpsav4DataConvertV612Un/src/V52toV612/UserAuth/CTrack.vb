' Converts user-auth track data, meaning track settings and usage counters, from V52 data objects
' into V612 data objects. CreateCollection builds a new V612 collection from every V52 item.
' MoveCollection instead fills existing V612 entries that are flagged NotRegistered or Deleted,
' taking V52 items flagged NotRegistered, Registered or Modified in order. Both go through
' ConvertItem, which hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down only so
' ConvertTrackSetting can rewrite "BlackOnly" function limits as "All"; all methods are Shared and
' keep no state between calls.
Namespace V52toV612.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <returns>Return CTrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection

            ' The result keeps the source order one-for-one; a source entry that is Nothing
            ' becomes a Nothing entry, because ConvertItem returns Nothing for a null source.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection

            For Each sourceCounterParam As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                ' Nothing is passed as dest, so ConvertItem allocates a fresh V612 object for
                ' every item.
                destList.Add(ConvertItem(sourceCounterParam, Nothing, IsMonochrome))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' Move set to V52 to V612's collection
        '''  </summary>
        '''  <param name="sourceList">V52 collection is acquired</param>
        '''  <param name="destList">V612 collection is set it</param>
        '''  <param name="intStartIndex">Acquisition start index of move hour</param>
        ''' <returns>Return moved number</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' checkedArray collects the destList indices of reusable slots, and checkCount is its
            ' length.
            Dim checkedArray() As Integer = Nothing
            Dim checkCount As Integer = 0

            Dim count As Integer = 0
            ' Nothing is moved and 0 is returned unless intStartIndex is at or below the last index
            ' of destList, so an empty destList always returns 0.
            If intStartIndex <= destList.Count - 1 Then
                ' Example: destList flags [Registered, Deleted, NotRegistered, Modified] with
                ' intStartIndex 1 give checkedArray {1, 2} and checkCount 2, because only the
                ' Deleted and NotRegistered entries are kept.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve grows the array by one element while keeping the indices
                    ' already stored.
                    ReDim Preserve checkedArray(checkCount)
                    checkedArray(checkCount) = i
                    checkCount += 1
                Next

                ' With no free slot the source is never read and 0 is returned.
                If checkCount > 0 Then
                    For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Filling stops once every free slot is used, and any further
                                ' eligible source items are not moved. Source items with other
                                ' flags, such as Deleted, are skipped without taking a slot.
                                ' Continuing the example, three eligible source items fill indices
                                ' 1 and 2 with the first two items, and 2 is returned.
                                If count >= checkCount Then Exit For
                                ' ConvertItem writes into the object already held in destList, so
                                ' its return value is not needed here; the slot's EditFlag is
                                ' overwritten with the source item's converted flag.
                                ConvertItem(sourceItem, destList(checkedArray(count)), IsMonochrome)
                                count += 1
                        End Select
                    Next
                End If
            End If

            Return count
        End Function

        ''' <summary>
        ''' Maps one V52 track onto dest and creates dest when it is Nothing. When dest already
        ''' exists, TrackSetting is always replaced by a new object. TrackCounter is replaced only
        ''' when the source has one; otherwise dest keeps its previous TrackCounter, which matters
        ''' when MoveCollection reuses a slot.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo _
                                      , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo _
                                      , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as dest, so a new setting object is built; ConvertTrackSetting
                ' reads source.TrackSetting's members directly, so it needs to be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0

                        ' Each of the five counter lists is rebuilt as a new collection, with
                        ' entries copied in index order, and an empty source list gives an empty
                        ' list. The source lists are read without a null check, so they must exist
                        ' whenever TrackCounter does.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' GetEditFlag translates between the V52 and V612 edit-flag enums; MoveCollection
                ' relies on this flag to tell slot states apart on later calls.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the new object is stored back into the caller's
        ''' variable as well as returned. The nested members (TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend, BoxNumberLimit, FunctionLimit) are written into rather than created here, so
        ''' dest must already carry them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting _
                                                  , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged; neither is derived from the other.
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

                    ' For colour devices the three "2" function limits are copied as they are.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For monochrome devices only a value equal to "BlackOnly" is rewritten.
                        ' For example, an EnableCopy2 of "BlackOnly" becomes "All", while any
                        ' other value passes through unchanged. The same rule is applied
                        ' separately to EnablePrint2 and EnablePrintSend2.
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
                    ' Scan and fax-send limits are copied whatever the value of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function



        ''' <summary>
        ''' Convert CTypeCounter [V52 To v612]
        ''' </summary>
        ''' <param name="source">Original element of a conversion origin</param>
        ''' <param name="dest">the conversion of a conversion place back, and Object to set it </param>
        ''' <returns>Return conversion back of counter parameter information</returns>

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes Nothing here, so each counter entry gets a new object; a
            ' non-null dest would be overwritten in place and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert CSizeCounter [V52 To v612]
        ''' </summary>
        ''' <param name="source">Original element of a conversion origin</param>
        ''' <param name="dest">the conversion of a conversion place back, and Object to set it</param>
        ''' <returns>Return conversion back of counter parameter information</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same pattern as ConvertTypeCounter, copying SizeCode and Count into
            ' a new or given object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
