' Converts user-authentication track records from the V422 data objects into their V55
' counterparts. CreateCollection builds a fresh V55 collection with one newly converted entry per
' source entry. MoveCollection instead writes converted source entries into existing V55 entries
' flagged Appended or Modified, from a given index on. Both go through ConvertItem, which copies
' the flags and counter lists and hands the settings to ConvertTrackSetting and the counters to
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and only
' changes how ConvertTrackSetting derives the function limits.
Namespace V422toV55.UserAuth

    Public Class CTrack

#Region "Create Collection"
        ''' <summary>
        ''' Returns a new collection in source order; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV55.Device.UserAuth.CTrackInfoCollection
            For Each trackInfoV3_2_2 As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V55 entry; a Nothing
                ' source entry is added to the list as Nothing.
                destList.Add(ConvertItem(trackInfoV3_2_2, Nothing, IsMonochrome))
            Next
            Return destList

        End Function
#End Region


#Region "Move Method"
        ''' <summary>
        ''' Returns how many destination entries were overwritten. The items of destList are changed
        ''' in place; the collection reference itself is never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intEditList() As Integer = Nothing
            Dim intDestCount As Integer = 0
            With destList

                ' A start index past the last item leaves no slots to fill, so 0 is returned; this
                ' includes any index when destList is empty.
                If intStartIndex > .Count - 1 Then
                    Return intDestCount
                End If

                ' Collects, in ascending order, the indices of destination items flagged Appended
                ' or Modified; these are the only slots that may be overwritten.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match, so intEditList always
                            ' holds exactly intCount indices.
                            ReDim Preserve intEditList(intCount)
                            intEditList(intCount) = i
                            intCount += 1
                    End Select
                Next

                ' With no eligible slot nothing is converted, and the source list is not walked at
                ' all.
                If intCount = 0 Then
                    Return intDestCount
                End If


                ' Pairs source entries by position: the n-th source entry flagged None, REMOVE or
                ' FORCE_REMOVE goes into the n-th collected slot. Such source entries beyond the
                ' collected slots are left out.
                For Each trackInfoV3_2_2 As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                    Select Case trackInfoV3_2_2.EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'None:消気用 Remove:PS用
                            If intDestCount >= intCount Then Exit For
                            ' ConvertItem writes into the existing destination object and its
                            ' return value is ignored. The item therefore keeps its place in
                            ' destList while its settings, counters, EditFlag and counter-clear
                            ' flag are replaced.
                            ConvertItem(trackInfoV3_2_2, .Item(intEditList(intDestCount)), IsMonochrome)
                            intDestCount += 1
                    End Select
                Next
            End With


            ' The result ranges from 0 to intCount. Example: eligible slots {1,3,4} and four
            ' matching source entries fill slots 1, 3 and 4, the fourth entry triggers Exit For,
            ' and 3 is returned.
            Return intDestCount
        End Function
#End Region

#Region "Convertion"
        ''' <summary>
        ''' Converts one entry. When dest is given it is updated in place and returned; otherwise a
        ''' new entry is made. A Nothing source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then dest = New DataObjectV55.Device.UserAuth.CTrackInfo
            Dim intCount As Integer
            With dest
                ' TrackSetting is always replaced by a freshly built object, even when dest
                ' already holds one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without a source counter, dest.TrackCounter is left as it was, so a reused entry
                ' keeps its earlier counter.
                If (source.TrackCounter IsNot Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intCount = 0
                        ' Each counter list is rebuilt from scratch in source order rather than
                        ' merged. The source lists are read without checks, so each must be
                        ' non-null.
                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next

                    End With
                End If
                'PSスキーマ変更の対応
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' EditFlag goes through the shared mapping helper, while the counter-clear request
                ' is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest


        End Function

        'Track設定変換
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
                                         ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a setting created here also reaches the caller through dest.
            ' Source is dereferenced without a check, so it must be non-null. The nested groups of
            ' dest are written in place rather than created, so they must already exist.
            If (dest Is Nothing) Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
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

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With



                With .FunctionLimit

                    ' In colour mode, copy, scan and print take "All" whenever colour printing is
                    ' allowed, whatever BwPrint says. They take "BlackOnly" when only
                    ' black-and-white printing is allowed, and "Off" when neither is. Example:
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly" for all
                    ' three.
                    If Not IsMonochrome Then
                        If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax and print sending depend only on ColorSend: "All" if colour sending
                        ' is allowed, otherwise "BlackOnly"; they are never "Off".
                        If (source.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If


                    Else
                        ' In monochrome mode, copy, print and print-send are always "All"
                        ' regardless of the print permissions. Scan follows ColorSend together
                        ' with fax send instead of following the print flags.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"


                        If (source.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If


                End With

                'コピー機能カスタム制限
                With .CopyCustomPattern
                    ' Custom copy and scan restrictions are always disabled; no source value feeds
                    ' them.
                    .IsEnable = False
                End With

                'スキャン機能カスタム制限
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest

        End Function

        '機能グループカウンター
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and its count. When called with Nothing, as ConvertItem
            ' does, a new counter is created and returned.
            If (dest Is Nothing) Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        'サイズグループカウンター
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            ' Copies the size code and its count, creating a new counter when dest is Nothing.
            ' Source must be non-null because it is read without a check.
            If (dest Is Nothing) Then dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
