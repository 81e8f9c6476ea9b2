' Converts user-auth track records from the V55 data objects into V322 data objects.
' CreateCollection builds a new V322 collection with one converted record per source record.
' MoveCollection instead writes source records into existing destination records that are flagged
' Appended or Deleted, starting at a given index. Both go through ConvertItem, which rebuilds the
' track setting with ConvertTrackSetting and each counter list with ConvertTypeCounter and
' ConvertSizeCounter. The edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.Common

Namespace V55toV322.UserAuth
    ''' <summary>
    ''' Has only shared functions and no fields, so calls need no setup or order.
    ''' </summary>
    Public Class CTrack

#Region "Collection変換"
        ''' <summary>
        ''' Keeps the count and order of the input. A Nothing item comes back as Nothing from
        ''' ConvertItem and is added as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection

            Dim lst1 As New DataObjectV322.Device.UserAuth.CTrackInfoCollection

            '既存IDの移送

            Dim item As DataObjectV55.Device.UserAuth.CTrackInfo

            For Each item In sourceList

                lst1.Add(ConvertItem(item, Nothing))

            Next

            Return lst1

        End Function

        ''' <summary>
        ''' Returns how many source records were written. destList keeps its count; only the
        ''' contents of chosen existing records change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intID As Integer
            Dim intCnt As Integer = 0
            ' Holds the destination indexes that are free to receive source data, in ascending
            ' order.
            Dim recNo() As Integer = Nothing
            With destList
                ' A start index past the last index merges nothing. With 5 records, a start index
                ' of 4 still merges the last record.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with 5 records, a start index of 2 and flags Appended, Registered,
                    ' Deleted at indexes 2 to 4, recNo becomes {2, 4} and intCnt becomes 2.
                    For i = intStartIndex To .Count - 1
                        'New追加の部分から末尾までのレコード位置を求める
                        Select Case .Item(i).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Grows the array by one for each match and keeps the indexes
                                ' found earlier.
                                ReDim Preserve recNo(intCnt)
                                recNo(intCnt) = i
                                intCnt += 1
                        End Select
                    Next

                    ' With no free record, nothing is written and 0 is returned.
                    If intCnt > 0 Then
                        Dim item As DataObjectV55.Device.UserAuth.CTrackInfo
                        For Each item In sourceList
                            'SetDataされたレコードフラグで判断
                            Select Case item.EditFlag
                                ' Source records with any other flag, such as Appended, are
                                ' skipped and use no destination record.
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' When every free record is filled, the remaining source
                                    ' records are dropped. Example: 3 qualifying source records
                                    ' and 2 free records give 2 writes and a return of 2.
                                    If intID >= intCnt Then Exit For
                                    ' Overwrites the existing destination object in place, so its
                                    ' position in destList stays the same.
                                    ConvertItem(item, .Item(recNo(intID)))
                                    intID += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intID works both as the cursor into recNo and as the count of records written.
            Return intID

        End Function
#End Region


#Region "Single変換"

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. Otherwise the fields are
        ''' written into dest, or into a new object when dest is Nothing, and that object is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing means a new setting object always replaces any setting already
                ' in dest.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object replaces the old one, so the counts are not merged with
                    ' earlier ones.
                    .TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        '2011/11/09 Add Start
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        '2011/11/09 Add End

                        Dim loopCnt As Integer = 0
                        '2011/11/09 Mod Start
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each element becomes a new V322 object in the same order. An empty
                        ' source list gives an empty list.
                        For loopCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(loopCnt), Nothing))
                        Next
                        '2011/11/09 Mod End
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For loopCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(loopCnt), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For loopCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(loopCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For loopCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(loopCnt), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For loopCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(loopCnt), Nothing))
                        Next
                    End With
                End If
                'Bug335637:V1L不具合 Start
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                'Bug335637:V1L不具合 End
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' This is the same object that was passed in as dest, or the one created above.
            Return dest
        End Function
#End Region

#Region "Single変換"

        ''' <summary>
        ''' Reads source and each of its nested parts without a Nothing check. Writes into dest's
        ''' nested objects directly, so those objects must already exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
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
                    ' The IsPrint value copied here is replaced below by the FunctionLimit
                    ' mapping.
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
                ' The comparisons are case-sensitive String.Equals, so Nothing or any other text
                ' matches neither "All" nor "BlackOnly". Example: EnableCopy2 is "BlackOnly" and
                ' EnablePrint2 is "All". The "All" branch is checked first, so both color and
                ' black printing become True.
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
                    ' Color send is True only when fax send or scan is "All". "BlackOnly" and
                    ' every other value give False.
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
        ''' Copies the counter type and count. Callers here pass Nothing, so each call creates a new
        ''' object and hands it back through both dest and the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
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
