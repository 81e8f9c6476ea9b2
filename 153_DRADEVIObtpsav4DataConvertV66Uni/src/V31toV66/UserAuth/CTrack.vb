Imports EEditFlagV3 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag

Namespace V31toV66.UserAuth
    Public Class CTrack

#Region "Constructors"

#End Region

#Region "Methods"

        ''' <summary>
        ''' Create CTrack v4 collection from CTrack v3 collection.
        ''' </summary>
        ''' <param name="sourceList">CTrack v3 collection.</param>
        ''' <returns>CTrack v4 collection.</returns>
        ''' <remarks>If CTrack v3 collection is empty then CTrack v4 collection is empty.</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim ret As New v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim csort As v3.DataObjectV31.Device.UserAuth.CTrackInfo

            ' Each source entry becomes a new object. A Nothing entry yields Nothing from
            ' ConvertItem and is added as Nothing.
            For Each csort In sourceList
                ret.Add(ConvertItem(csort, Nothing))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Set CTrack v3 data in order to change.
        ''' </summary>
        ''' <param name="sourceList">Source CTrack v3 info collection.</param>
        ''' <param name="destList">Destination CTrack v4 info collection.</param>
        ''' <returns>Total of changing data.</returns>
        ''' <remarks>All change data will be set to destination. 
        ''' Data which is added, existed.
        ''' Otherwise, data is ignored.
        ''' In CTrack v3, data is changed and then added.
        ''' In CTrack v4, data is changed or added. If data is changed, edit flag is existed. If data is added, edit flag is added.
        ''' Therefore, destination edit flag will be checked. If it was added or existed, continue to set data.</remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer, intCount As Integer
            Dim copySortArray() As Integer = Nothing

            intCount = 0
            ' Counts the source entries actually converted. This value, not intCount, is what the
            ' method returns.
            Dim intSortCount As Integer = 0

            Dim csort As v3.DataObjectV31.Device.UserAuth.CTrackInfo

            ' Edit Convert, Edit Object ------------------------------------------------------------
            With destList
                If CInt(intStartIndex) <= CInt(.Count - 1) Then
                    ' case change or add or change, add
                    ' Check EditFlag which is added or changed. If so, get index.
                    For i = intStartIndex To .Count - 1
                        ' Collects, in list order, the indexes of destination entries flagged
                        ' Added or Existed. Entries with any other flag are never written. For
                        ' example, with Count 5, start 1 and flags Added, Deleted, Existed, Added
                        ' at indexes 1 to 4, copySortArray becomes {1, 3, 4}.
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Registered
                                ' The array grows by one slot per match, so its length always
                                ' equals intCount.
                                ReDim Preserve copySortArray(intCount)
                                copySortArray(intCount) = CType(i, Integer)
                                intCount += 1
                            Case Else
                        End Select
                    Next

                    ' If exist added or changed object
                    ' Edit value from source to list
                    If intCount > 0 Then
                        ' Source and destination are paired by position. The n-th source entry
                        ' flagged Existed, Changed or Added overwrites the n-th collected
                        ' destination slot. Source entries with other flags consume no slot. Once
                        ' every slot is filled, the remaining items are not moved.
                        For Each csort In sourceList
                            Select Case csort.EditFlag
                                Case EEditFlagV3.Registered, EEditFlagV3.Modified, EEditFlagV3.Appended
                                    ' Passing an existing item makes ConvertItem overwrite it in
                                    ' place, so the entry keeps its position in destList.
                                    If intSortCount >= intCount Then Exit For
                                    ConvertItem(csort, .Item(copySortArray(intSortCount)))
                                    intSortCount += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' end of Edit -------------------------------------------------------------------------

            Return intSortCount

        End Function

        ''' <summary>
        ''' Convert unity data [CTrackInfo v3.1] to CTrack v4.
        ''' </summary>
        ''' <param name="source">Source CTrack v3.</param>
        ''' <param name="dest">Destination CTrack v4.</param>
        ''' <returns>Converted CTrack v4.</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CTrackInfo) As v4.DataObjectV66.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing, and a passed dest is left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' TrackSetting is always replaced with a new object, even when dest already has
                ' one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is not cleared. A reused dest
                ' keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' TotalCounterList
                        i = 0
                        ' Each counter list is rebuilt from scratch, so converting into an
                        ' existing item replaces its counters instead of appending to them. Every
                        ' source counter list must be non-null.
                        .TotalCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' CopyCounterList
                        .CopyCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PrintCounterList
                        .PrintCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The v3 edit flag is mapped rather than copied, because the two versions use
                ' different EEditFlag enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert unity data [CTrackSetting v3.1] to CTrackSetting v4.
        ''' </summary>
        ''' <param name="source">Source CTrackSetting v3.</param>
        ''' <param name="dest">Destination CTrackSetting v4.</param>
        ''' <returns>Converted CTrackSetting v4.</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting


            ' source is dereferenced without a check and must not be Nothing. The nested objects
            ' of dest, such as TotalPrint, BwPrint and FunctionLimit, must already exist, because
            ' only their members are assigned here.
            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            End If

            'EnableShiftTotal2
            'UnityのためTcshiftをかけない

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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' v3.1 存在する機能をマージして変換する
                With .FunctionLimit
                    ' フルカラー印刷、モノクロ印刷
                    ' 両方有効な場合
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        ' Whenever colour printing is allowed, the result is "All", whatever
                        ' BwPrint says. BwPrint only decides between "BlackOnly" and "Off" when
                        ' colour printing is off.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                        ' モノクロのみ有効
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                        ' カラーのみ有効
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                        ' 両方無効
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' FaxSendとScanは「フルカラー送信」しか変換できない。
                    ' フルカラー送信有効な場合
                    If source.ColorSend.IsSend = True Then
                        ' Fax sending and scanning never become "Off". A disabled colour send
                        ' still maps to "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                        ' フルカラー送信無効の場合
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                ' 新規項目
                With .CopyCustomPattern
                    ' The custom patterns have no v3 counterpart. They are always disabled,
                    ' overwriting any value already in dest.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Convert unity data [CTypeCounter v3.1] to CTypeCounter v4.
        ''' </summary>
        ''' <param name="source">Source CTypeCounter v3.</param>
        ''' <param name="dest">Destination CTypeCounter v4.</param>
        ''' <returns>Converted CTypeCounter v4.</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' Because dest is ByRef, a caller passing a Nothing variable gets that variable set to
            ' the new counter as well as receiving it as the return value. source must not be
            ' Nothing.
            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert unity data [CSizeCounter v3.1] to CSizeCounter v4.
        ''' </summary>
        ''' <param name="source">Source CSizeCounter v3.</param>
        ''' <param name="dest">Destination CSizeCounter v4.</param>
        ''' <returns>Converted CSizeCounter v4.</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' Because dest is ByRef, a Nothing variable passed by the caller is replaced with the
            ' new counter. source must not be Nothing.
            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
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
