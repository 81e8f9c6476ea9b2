Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V401toV72.Common

Namespace V401toV72.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Convert collection from AddinV4.01 to AddinV7.2
        ''' </summary>
        ''' <param name="sourceList">Collection class of AddinV4.01</param>
        ''' <returns>Collection class of AddinV7.2</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim ret As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
            For Each trackInfo As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing entry in sourceList is added as Nothing, so ret has the same count and
                ' order as sourceList.
                ret.Add(ConvertItem(trackInfo, Nothing))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Update collection class data
        ''' </summary>
        ''' <param name="sourceList">Collection class of AddinV4.01</param>
        ''' <param name="destList">Collection class of AddinV7.2</param>
        ''' <param name="intStartIndex">Start index to update, data before index is not updated</param>
        ''' <returns>Number of updated element</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim ArrEditFlag() As Integer
            Dim Cnt As Integer = 0
            Dim n As Integer = 0
            With destList
                ' Returns 0 and leaves destList untouched when intStartIndex is beyond the
                ' last index, e.g. Count = 5 with intStartIndex = 5.
                If intStartIndex >= .Count Then Return n
                Dim i As Integer
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        ' Value was changed and Added only
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one per match, so it holds destination indexes in
                            ' ascending order, e.g. {2, 5} when only items 2 and 5 are Add or
                            ' Edit.
                            ReDim Preserve ArrEditFlag(Cnt)
                            ArrEditFlag(Cnt) = i
                            Cnt += 1
                    End Select
                Next
                ' With no flagged slot, ArrEditFlag stays Nothing, so the source loop must be
                ' skipped. Otherwise ArrEditFlag(n) would fail.
                If Cnt > 0 Then
                    For Each info As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                        Select Case info.EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Source and destination are paired by position: the nth source
                                ' entry flagged Add, Edit or Not_Send fills the nth flagged
                                ' destination slot. Both lists must list changed entries in the
                                ' same order. Once every flagged slot is filled, the remaining
                                ' source entries are not moved.
                                If n >= Cnt Then Exit For
                                ConvertItem(info, .Item(ArrEditFlag(n)))
                                n += 1
                                ' Does not process nothing_flag
                        End Select
                    Next
                End If
            End With
            ' Number of source entries written into destList. It is never more than the count of
            ' flagged destination slots.
            Return n
        End Function

        ''' <summary>
        ''' Convert from AddinV4.01 object to AddinV7.2 object
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Dest object</param>
        ''' <returns>New class instance if dest is nothing, otherwise return dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo) As DataObjectV72.Device.UserAuth.CTrackInfo
            'If source is nothing, return nothing
            If source Is Nothing Then Return Nothing

            'if dest is nothing, create new one
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            With dest
                'convert track setting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                'convert track counter
                If source.TrackCounter IsNot Nothing Then
                    ' The counter is rebuilt from scratch, so no old counts are merged in. When
                    ' source.TrackCounter is Nothing, dest keeps whatever counter it already had.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        ' Copy value
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' type counter collection
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Once TrackCounter is set, each of its counter lists must be non-Nothing.
                        ' Copying by index keeps the source order of the entries.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' size counter collection
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' Get edit status
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' Add COB_REQ_V50_232 Change the action of the track counter initialization button - start
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                ' Add COB_REQ_V50_232 Change the action of the track counter initialization button - end
            End With
            Return dest
        End Function

        ''' <summary>
        ''' source must not be Nothing, and neither may its nested print, send and box objects.
        ''' Unlike ConvertItem, there is no Nothing check here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            ' Writes into the TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
            ' FunctionLimit and pattern objects already held by dest rather than creating them.
            ' Those members must exist on a new CTrackSetting.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'convert total print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'convert bw print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'convert color print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'convert color send
                .ColorSend.IsSend = source.ColorSend.IsSend

                'convert box limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'convert function limit
                'When ColorPrint.IsPrint & BwPrint.IsPrint
                'Copy.EnableCopy2 = "All"
                'PrintSend.EnablePrintSend2 = "All"
                'Print.EnablePrint2 = "All"
                'When not, EnableCopy2 = BlackOnly
                'PrintSend.EnablePrintSend2 = BlackOnly
                'Print.EnablePrint2 = BlackOnly
                'When BW & Color are OFF
                'EnableCopy2 = Off
                'PrintSend.EnablePrintSend2 = Off
                'Print.EnablePrint2 = Off
                'When ColorSend.IsSend
                'EnableFaxSend2 = All
                'Scan.EnableScan2 = All
                'When not,
                'EnableFaxSend2 = BlackOnly
                'Scan.EnableScan2 = BlackOnly
                With .FunctionLimit
                    ' Colour permission wins over black-and-white. ColorPrint.IsPrint = True with
                    ' BwPrint.IsPrint = False still gives "All", as when both are True. Only both
                    ' False gives "Off".
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan depend only on ColorSend.IsSend, not on the print flags. They
                    ' are never "Off", only "All" or "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' When version upped from 3.0 to 3.2, these patterns add to infoV3.0
                ' so that the pattern value is notset, so set Disable to be safe.
                ' The settings value is getting from infoAddin4, so if value is notset, convert will fail
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller's Nothing variable receives the new instance as well as
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
