' Converts user-authentication track data from the V65 object model to the V66 model.
' CreateCollection builds a new V66 collection, while MoveCollection writes converted V65 entries
' over chosen slots of an existing V66 collection. Both go through ConvertItem, which hands the
' track settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome is passed down unchanged and only ConvertTrackSetting acts on
' it. Each converter creates its destination when given Nothing and otherwise fills the one
' supplied, returning it either way.
Namespace V65toV66.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds one new V66 item per source item, in source order, so the result has the same
        ''' count as sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
            For Each item As DataObjectV65.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new object; a Nothing entry
                ' in sourceList makes ConvertItem return Nothing, and that is what gets added.
                destList.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' Reuses slots in destList instead of appending. Dest entries at or after intStartIndex
        ''' flagged Modified or Deleted become slots, in index order, and Registered or Appended
        ''' source entries fill them in source order until slots run out. Returns how many were
        ''' written. Example: dest flags from index 1 Modified, other, Deleted, Modified with start
        ''' 1 give slots 1, 3, 4; source flags Appended, Deleted, Registered, Appended, Appended
        ''' write source 0, 2, 3 into dest 1, 3, 4, the last source item finds no slot, and 3 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim k As Integer
            Dim corresdestIndexes() As Integer = Nothing

            k = 0
            Dim iIndex As Integer = 0

            Dim srcItem As DataObjectV65.Device.UserAuth.CTrackInfo
            With destList
                ' A start index past the end, or an empty destList, skips all work and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The empty Modified and Deleted cases fall out of the Select and record
                        ' the index; every other flag reaches Case Else and is skipped.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve corresdestIndexes(k)
                        corresdestIndexes(k) = i
                        k = k + 1
                    Next

                    If k > 0 Then
                        ' Runs only when at least one slot was found, so corresdestIndexes is
                        ' never read while still Nothing.
                        For Each srcItem In sourceList
                            Select Case srcItem.EditFlag
                                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered,
                                  DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended,
                                  DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Once every slot is used the loop ends, leaving any further
                                    ' eligible source items unconverted.
                                    If iIndex >= k Then Exit For
                                    ' Converts in place into the existing dest object, so its
                                    ' EditFlag is replaced by the mapped source flag and the
                                    ' return value is not needed.
                                    ConvertItem(srcItem, .Item(corresdestIndexes(iIndex)), IsMonochrome)
                                    iIndex = iIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' iIndex counts the source items written, which is never more than k.
            Return iIndex
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing,
        ''' and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' Passing Nothing here makes a new CTrackSetting every time, replacing any
                ' settings object a reused dest held; source.TrackSetting must not be Nothing
                ' because ConvertTrackSetting reads it directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had,
                ' which matters when MoveCollection reuses an existing item.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is rebuilt from an empty collection rather than
                        ' merged, so the dest lists end with exactly the source entries in the
                        ' same order; all five source lists must be non-Nothing when TrackCounter
                        ' is present.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With ' For With TrackCounter
                End If

                ' The flag is mapped across enum versions by CCommon.GetEditFlag rather than
                ' copied.
                .EditFlag = V65toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies every setting field by field. The nested groups such as TotalPrint and
        ''' FunctionLimit are written through the objects dest already holds, so those sub-objects
        ''' must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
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
                End With ' For With TotalPrint

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With ' For With BwPrint

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With ' For With ColorPrint

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With ' For With ColorSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With ' For With BoxNumberLimit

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
                    ' Colour devices keep the three function-limit values as they are.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device "BlackOnly" becomes "All"; any other value, such
                        ' as "All", is copied unchanged. The same rule applies to EnablePrint2 and
                        ' EnablePrintSend2.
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
                    ' Scan and fax-send limits are copied as they are, whatever IsMonochrome says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With ' For With FunctionLimit
            End With ' For With dest

            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and its count into dest, creating dest when Nothing; ConvertItem
        ''' always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and its count into a new or
        ''' given dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
