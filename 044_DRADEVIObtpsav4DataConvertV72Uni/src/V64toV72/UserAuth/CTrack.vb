' Converts user-authentication track records from the V64 data model into the V72 model.
' CreateCollection builds a fresh V72 list, while MoveCollection writes converted items into
' existing V72 entries flagged changed or deleted; both hand each record to ConvertItem.
' ConvertItem copies the track setting through ConvertTrackSetting and rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged until
' ConvertTrackSetting, the only method that reads it.
Namespace V64toV72.UserAuth
    ''' <summary>
    '''     V64 → V72 変換クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Produces a new V72 collection in source order, one converted entry per source entry; an
        ''' empty source gives an empty list, and a Nothing entry becomes a Nothing entry because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
            For Each currentItem As DataObjectV64.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(currentItem, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses V72 entries at or after intStartIndex whose EditFlag is changed or deleted,
        ''' overwriting them in place with Registered or Appended source entries, and returns how
        ''' many were written. For example, with five dest entries, intStartIndex 2 and flags
        ''' changed, registered, deleted at indexes 2 to 4, the slots are 2 and 4; three qualifying
        ''' source entries fill slots 2 and 4, the third is not written, and 2 is returned. The list
        ''' itself is never replaced, only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection,
                                       ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection,
                                       ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim arrIndex As Integer() = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            ' Slots are only looked for when intStartIndex is at most the last index; otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex < destList.Count Then
                ' The first pass records qualifying slot indexes in ascending order, so i ends as
                ' the number of free slots and arrIndex stays Nothing when there are none.
                For Index As Integer = intStartIndex To destList.Count - 1
                    If destList(Index).EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.changed OrElse
                     destList(Index).EditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.deleted Then
                        ReDim Preserve arrIndex(i)
                        arrIndex(i) = Index
                        i += 1
                    End If
                Next
                If i > 0 Then
                    For Each currentItem As DataObjectV64.Device.UserAuth.CTrackInfo In sourceList
                        Select Case currentItem.EditFlag
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every recorded slot is filled; j serves both as the
                                ' next slot position and as the running count returned at the end.
                                If j >= i Then Exit For
                                ' Passes the existing dest entry, so ConvertItem overwrites its
                                ' fields instead of creating a new object, and the return value is
                                ' not needed.
                                ConvertItem(currentItem, destList(arrIndex(j)), IsMonochrome)
                                j += 1
                        End Select
                    Next
                End If
            End If
            Return j
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' TrackSetting is always replaced by a new object because Nothing is passed as the
                ' target, even when dest already existed.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, an existing dest keeps its old TrackCounter;
                ' otherwise the counter is replaced and all five lists are rebuilt from scratch in
                ' source order, so each source list must be non-Nothing here.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V64 and V72 edit flags are different enum types, so the value is mapped
                ' through Common.CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies every setting group field by field into dest, creating it when Nothing and
        ''' handing it back through the ByRef argument; source and its groups are read without
        ''' Nothing checks. Only the three colour-mode function limits depend on IsMonochrome.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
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

                ' Only IsSend is carried over for the colour send group.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload  'File Upload 1.4.2 北米 20140207
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload  'File Download ajout

                    ' On colour devices the three values are copied verbatim. For monochrome each
                    ' "BlackOnly" value is widened to "All" and any other string is copied as it
                    ' is; for example EnableCopy2 "BlackOnly" becomes "All", while an EnablePrint2
                    ' holding a different value keeps it.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' モノクロの場合 Color,Auto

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


                    ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies counter type and count into dest, creating it when Nothing; ConvertItem always
        ''' passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies size code and count into dest, creating it when Nothing; as with type counters,
        ''' ConvertItem gets a new object per call.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
