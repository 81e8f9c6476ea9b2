' Converts user-authentication track data from the V422 data objects into the V66 data objects.
' CreateCollection builds a new V66 collection. MoveCollection instead writes converted items over
' existing V66 entries whose edit flag is Deleted or Modified. Both go through ConvertItem, which
' hands the settings part to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome is passed down this chain unchanged and only changes how the
' function limits are derived in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V422toV66.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V422toV66

Namespace V422toV66.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Builds one destination item per source item, in source order; a source item that is
        ''' Nothing adds Nothing to the list, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection()

            For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of appending, and returns how many were
        ''' overwritten. For example, with five destination items and intStartIndex 1, flags
        ''' Deleted, other, Modified, Deleted at indexes 1 to 4 give slots {1, 3, 4}; if four source
        ''' items qualify, the first three fill those slots and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim intLoop As Integer
            Dim aryIndex As Integer() = Nothing
            Dim aryIndexCount As Integer
            Dim aryIndexEnumCount As Integer

            aryIndexCount = 0
            aryIndexEnumCount = 0

            With destList
                ' A start index past the last item collects no slots, so the function returns 0
                ' without touching either list.
                If intStartIndex <= (.Count - 1) Then
                    For intLoop = intStartIndex To (.Count - 1) Step 1
                        ' The empty Deleted and Modified cases fall out of the Select and reach
                        ' the slot recording below; every other flag skips the entry.
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' The index array grows by one element for each qualifying destination
                        ' entry, so it always holds exactly aryIndexCount indexes.
                        ReDim Preserve aryIndex(aryIndexCount)

                        aryIndex(aryIndexCount) = intLoop
                        aryIndexCount = aryIndexCount + 1
                    Next

                    If aryIndexCount > 0 Then
                        ' Source items with any other edit flag are skipped without using a slot,
                        ' and once all slots are filled the remaining qualifying source items are
                        ' not written anywhere.
                        For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If aryIndexEnumCount >= aryIndexCount Then Exit For
                                    ' The return value is not needed here, because a non-Nothing
                                    ' dest is filled in place inside the collection.
                                    ConvertItem(sourceItem, .Item(aryIndex(aryIndexEnumCount)), IsMonochrome)
                                    aryIndexEnumCount = aryIndexEnumCount + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This count never exceeds the number of reusable slots found.
            Return aryIndexEnumCount
        End Function

        ''' <summary>
        ''' Fills dest, or a new item when dest is Nothing, from source. On a reused item, fields
        ''' this method does not set keep their old values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If

            Dim typeCount As Integer

            With dest
                ' The track setting is always replaced by a freshly built object, even when dest
                ' already held one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already had; otherwise the counter is replaced as a whole.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter()
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        typeCount = 0

                        ' Each counter list is recreated before it is filled, so no entries from
                        ' an earlier destination remain, and items are converted by index in
                        ' source order.
                        .TotalCounterList = New CTypeCounterCollection()

                        For typeCount = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(typeCount), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()

                        For typeCount = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(typeCount), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()

                        For typeCount = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(typeCount), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()

                        For typeCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(typeCount), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()

                        For typeCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(typeCount), Nothing))
                        Next
                    End With
                End If

                ' The V422 edit flag is mapped to the V66 value through CCommon.GetEditFlag, not
                ' copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field and sub-setting value from source. Because dest is ByRef, a
        ''' caller passing a variable holding Nothing also receives the new instance in that
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As CTrackSetting
            If dest Is Nothing Then
                dest = New CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The sub-setting objects are read from dest and only their fields are set, so
                ' each sub-object is filled field by field rather than replaced.
                With .TotalPrint()
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint()
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint()
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend()
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit()
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit()
                    ' For colour devices the copy, scan and print limits follow the two print
                    ' permissions. Colour permission alone gives "All", black-and-white only gives
                    ' "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint True
                    ' with BwPrint.IsPrint False still yields "All".
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True AndAlso _
                           source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso _
                               source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso _
                               source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and print send depend only on the colour send permission: "All"
                        ' when it is granted, otherwise "BlackOnly".
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On monochrome devices copy, print and print send are always "All". Scan
                        ' joins fax send in following the colour send permission.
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

                ' Both custom patterns are always disabled, whatever the source holds.
                With .CopyCustomPattern()
                    .IsEnable = False
                End With

                With .ScanCustomPattern()
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing; ByRef lets
        ''' a Nothing variable receive the new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
