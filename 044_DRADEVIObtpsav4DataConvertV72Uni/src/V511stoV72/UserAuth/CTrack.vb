' Converts user-authentication track records from the V511s data model into the V72 model.
' CreateCollection builds a new V72 collection from every source item, while MoveCollection
' overwrites existing V72 entries flagged Appended or Modified, pairing them in order with source
' items flagged Registered, Appended or Modified. ConvertItem handles one record: it hands the
' settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down to ConvertTrackSetting, where it
' decides the function-limit strings. Every member is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Namespace V511stoV72.UserAuth
    Public Class CTrack

#Region "Create Collection"
        ''' <summary>
        ''' The result has one entry per source item, in source order. Passing Nothing as dest makes
        ''' ConvertItem allocate each item, and a Nothing source item becomes a Nothing entry,
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
         ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection()
            Dim sourceItem As DataObjectV511s.Device.UserAuth.CTrackInfo

            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Items are updated in place and
        ''' destList itself is never reassigned. Example: if entries 2, 3 and 4 lie at or after
        ''' intStartIndex and only 2 and 4 are Appended or Modified, then editIndex becomes {2, 4}.
        ''' The first two qualifying source items are written into them, and 2 is returned. If
        ''' intStartIndex is not below Count, nothing is touched and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
         ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
         ByVal intStartIndex As Integer, _
         ByVal IsMonochrome As Boolean) As Integer
            Dim sourceItem As DataObjectV511s.Device.UserAuth.CTrackInfo
            Dim editIndex() As Integer = Nothing
            Dim editCount As Integer = 0
            Dim i As Integer
            Dim j As Integer = 0

            With destList
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot for each match and
                                ' keeps the indices already stored.
                                ReDim Preserve editIndex(editCount)
                                editIndex(editCount) = i
                                editCount = editCount + 1
                        End Select
                    Next
                    If editCount > 0 Then
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded slot is filled, so any extra
                                    ' qualifying source items are ignored. Source items with other
                                    ' flags are skipped and use up no slot.
                                    If j >= editCount Then Exit For
                                    ' The returned reference is discarded because ConvertItem
                                    ' fills the existing destination object directly.
                                    ConvertItem(sourceItem, _
                                     destList.Item(editIndex(j)), _
                                     IsMonochrome)
                                    j = j + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return j
        End Function

#End Region

        ''' <summary>
        ''' When dest is given it is filled in place and the same object is returned; otherwise a
        ''' new item is created. A Nothing source returns Nothing and leaves dest unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
            End If
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new settings object, so any
                ' TrackSetting already on a reused dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already
                ' held.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' Each counter list is created new, so counters on a reused dest are
                        ' discarded rather than merged. Entries are copied index by index, keeping
                        ' their order.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The two models use separate enum types, so the flag is mapped through
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' source must not be Nothing, since its members are read without a check. The nested
        ''' objects on dest (TotalPrint, BwPrint, FunctionLimit and the others) are written without
        ''' being created here, so dest must already hold them. Because dest is ByRef, a newly
        ''' created object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
            End If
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' For colour devices, copy, print and print-send follow the two IsPrint flags.
                    ' Both on, or colour only, gives "All"; black-and-white only gives
                    ' "BlackOnly"; neither gives "Off". Example: ColorPrint.IsPrint False and
                    ' BwPrint.IsPrint True set all three to "BlackOnly".
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint AndAlso _
                         source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso _
                         source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso _
                         Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and scan depend only on ColorSend.IsSend: True gives "All" and
                        ' False gives "BlackOnly". The monochrome branch below applies the same
                        ' rule.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' For monochrome devices, copy, print and print-send are always "All",
                        ' whatever the IsPrint flags say.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With
                ' Both custom patterns are always disabled; no source value is read for them.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object, and
        ''' because dest is ByRef the caller's variable sees that object too.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies a per-size count keyed by SizeCode, creating dest when it is Nothing, in the same
        ''' way as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class

End Namespace
