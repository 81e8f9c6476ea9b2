Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55
Imports T1 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports T2 = DRADEVIO.bt.psa.v4.DataObjectV55


Namespace V55toV41.UserAuth
    Public Class CTrack


        ''' <summary>
        ''' Builds a fresh list with one converted entry per source entry, in the same order. A
        ''' Nothing entry in sourceList is added as Nothing, because ConvertItem returns Nothing for
        ''' it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As T2.Device.UserAuth.CTrackInfoCollection) As T1.Device.UserAuth.CTrackInfoCollection

            Dim collection As New T1.Device.UserAuth.CTrackInfoCollection()

            Dim source As T2.Device.UserAuth.CTrackInfo
            For Each source In sourceList
                collection.Add(ConvertItem(source, Nothing))
            Next

            Return collection

        End Function

        ''' <summary>
        ''' Writes converted source items into existing destination entries and returns how many it
        ''' wrote. The n-th source item flagged Add, Update or UpdateAll goes into the n-th
        ''' destination entry at or after intStartIndex flagged Add or Update. For example, with
        ''' destination flags [None, Add, Update] and intStartIndex 0, slots 1 and 2 are filled.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As T2.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As T1.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim destIndexes() As Integer = Nothing
            Dim destCount As Integer = 0
            Dim sourceItem As T2.Device.UserAuth.CTrackInfo
            Dim key As Integer = 0

            With destList
                ' When intStartIndex is beyond the last index, nothing is written and 0 is
                ' returned.
                If (intStartIndex <= (.Count - 1)) Then
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case T1.Device.Common.CEnumDefine.EEditFlag.Appended, T1.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot for each match, so it always holds
                                ' exactly destCount indexes.
                                ReDim Preserve destIndexes(destCount)
                                destIndexes(destCount) = i
                                destCount += 1
                            Case Else
                        End Select
                    Next

                    If destCount > 0 Then
                        For Each sourceItem In sourceList

                            Select Case sourceItem.EditFlag
                                ' UpdateAll counts as an editable source item even though
                                ' destination slots are chosen only by Add and Update. The source
                                ' items beyond destCount are left out.
                                Case T2.Device.Common.CEnumDefine.EEditFlag.Appended, T2.Device.Common.CEnumDefine.EEditFlag.Modified, T2.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If key >= destCount Then Exit For
                                    ConvertItem(sourceItem, .Item(destIndexes(key)))
                                    key += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            Return key

        End Function
        ''' <summary>
        ''' Convert and copy property values from an CTrackInfo class object to an CTrackInfo class object
        ''' </summary>
        ''' <param name="source">Class object to copy from</param>
        ''' <param name="dest">Class object to copy to</param>
        ''' <returns>Class object to copy to</returns>
        ''' <remarks>If destination is not nothing, only convert and copy values for properties that are suppoted by both source and destination</remarks>
        ''' <history>Jan 16, 2008	Created</history>
        Public Shared Function ConvertItem(ByVal source As T2.Device.UserAuth.CTrackInfo, _
                                  ByVal dest As T1.Device.UserAuth.CTrackInfo) As T1.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New T1.Device.UserAuth.CTrackInfo()
            Dim i As Integer

            With dest
                ' TrackSetting is always replaced with a new object, even when dest already has
                ' one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' With no source counter, any counter dest already holds is kept. Otherwise every
                ' counter list is rebuilt from scratch and each source list must be non-null.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New T1.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New T1.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New T1.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New T1.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New T1.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New T1.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through the common mapping rather than a direct cast between
                ' the two enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest


        End Function
        ''' <summary>
        ''' Convert and copy property values from an CTrackSetting class object to an CTrackSetting class object
        ''' </summary>
        ''' <param name="source">Class object to copy from</param>
        ''' <param name="dest">Class object to copy to</param>
        ''' <returns>Class object to copy to</returns>
        ''' <history>Jan 16, 2008	Created</history>
        Public Shared Function ConvertTrackSetting(ByVal source As T2.Device.UserAuth.Parameter.CTrackSetting, _
           ByRef dest As T1.Device.UserAuth.Parameter.CTrackSetting) As T1.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable. Source and all of its nested settings must be non-null.
            If dest Is Nothing Then dest = New T1.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                'Add from G101 model
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'Add from G101 model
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
                'Add from G101 model
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' This overrides the IsPrint values copied from BwPrint and ColorPrint above, so
                ' that order must stay. "All" in any of the three fields wins over "BlackOnly".
                ' The match is exact and case-sensitive, and Nothing or any other value turns both
                ' off.
                With source.FunctionLimit
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' This likewise overrides the ColorSend.IsSend value copied above. Only "All"
                    ' in fax send or scan enables sending.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Convert and copy property values from an CTypeCounter class object to an CTypeCounter class object
        ''' </summary>
        ''' <param name="source">Class object to copy from</param>
        ''' <param name="dest">Class object to copy to</param>
        ''' <returns>Class object to copy to</returns>
        ''' <history>Jan 16, 2008	Created</history>
        Public Shared Function ConvertTypeCounter(ByVal source As T2.Device.UserAuth.Parameter.CTypeCounter, _
           ByRef dest As T1.Device.UserAuth.Parameter.CTypeCounter) As T1.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New T1.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest


        End Function
        ''' <summary>
        ''' Convert and copy property values from an CSizeCounter class object to an CSizeCounter class object
        ''' </summary>
        ''' <param name="source">Class object to copy from</param>
        ''' <param name="dest">Class object to copy to</param>
        ''' <returns>Class object to copy to</returns>
        ''' <history>Jan 16, 2008	Created</history>
        Public Shared Function ConvertSizeCounter(ByVal source As T2.Device.UserAuth.Parameter.CSizeCounter, _
           ByRef dest As T1.Device.UserAuth.Parameter.CSizeCounter) As T1.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New T1.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function
    End Class
End Namespace
