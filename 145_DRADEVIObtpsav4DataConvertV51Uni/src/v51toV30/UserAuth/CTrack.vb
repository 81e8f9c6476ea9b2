' Converts track records from the v4 DataObjectV51 user-authentication model into the v3
' DataObjectV30 model. CreateCollection builds a new destination list by converting each source
' item. MoveCollection instead writes source items into existing destination entries, which it
' chooses by their edit flags. ConvertItem does the per-record work: it hands the settings block
' to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Every
' member is Shared and no state is kept between calls; each helper either fills the destination it
' is given or creates one when given Nothing.
Namespace v51toV30.UserAuth
    ''' <summary>
    ''' Has only Shared functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection) _
                            As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Add is called once per source item, in source order, so an empty source gives an
            ' empty collection. A Nothing item adds a Nothing entry, because ConvertItem returns
            ' Nothing for it.
            Dim destList As New v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As v4.DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new v3 item instead of filling
                ' an existing one.
                destList.Add(CTrack.ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Converting to CTrackInfoCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intAddCount As Integer = 0
            ' Counts the slots filled so far; it is both the next position in
            ' aryListIndexNotNewFlag and the value returned.
            Dim intNo As Integer = 0
            ' Collects, in ascending order, the destList indexes whose flag is Appended or
            ' Modified; these are the only entries this method overwrites.
            Dim aryListIndexNotNewFlag() As Integer = Nothing
            With destList
                ' Nothing is scanned when intStartIndex is beyond the last index. In that
                ' case the method returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one for each match and keeps
                                ' the earlier indexes, so after the loop it holds exactly
                                ' intAddCount entries.
                                ReDim Preserve aryListIndexNotNewFlag(intAddCount)
                                aryListIndexNotNewFlag(intAddCount) = i
                                intAddCount += 1
                        End Select
                    Next

                    ' Example: from intStartIndex 1, destination flags Appended, NotRegistered,
                    ' Modified, Appended at indexes 1 to 4 give slots 1, 3 and 4. With source
                    ' flags Modified, Appended, Deleted, Appended, Appended, the second, third and
                    ' fourth source items go into indexes 1, 3 and 4. The fifth reaches Exit For,
                    ' and 3 is returned.
                    If intAddCount > 0 Then
                        For Each sourceItem As v4.DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Stops once every collected slot is filled; surplus matching
                                    ' source items are dropped, not appended.
                                    If intNo >= intAddCount Then Exit For
                                    ' An existing entry is passed, so ConvertItem fills that
                                    ' object in place and the returned reference is not needed.
                                    ConvertItem(sourceItem, .Item(aryListIndexNotNewFlag(intNo)))
                                    intNo += 1
                            End Select

                        Next
                    End If
                End If
                ' Number of destination entries overwritten, never more than intAddCount.
                Return intNo
            End With

        End Function

        ''' <summary>
        ''' Convert CTrackInfo
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) _
                                           As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.CTrackInfo
            End If

            Dim con As Integer
            With dest
                ' Passing Nothing gives a brand-new settings object, so any settings already on a
                ' reused dest are replaced.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                'v2.50-2413 20071203 BEGIN
                If source.TrackCounter IsNot Nothing Then
                    ' Without a source counter block, dest keeps its old TrackCounter. Otherwise a
                    ' new counter object and five new lists replace it, so entries from a reused
                    ' dest do not mix in.
                    .TrackCounter = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        con = 0
                        .TotalCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source list is read through Count without a check, so it must
                        ' exist; an empty list runs the loop from 0 to -1 and gives an empty
                        ' destination list.
                        For con = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(con), Nothing))
                        Next

                        .CopyCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For con = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(con), Nothing))
                        Next

                        .PrintCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For con = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(con), Nothing))
                        Next

                        .ScanFaxCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For con = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(con), Nothing))
                        Next

                        .TotalSizeCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For con = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(con), Nothing))
                        Next
                    End With
                    'v2.50-2413 20071203 End
                End If
                ' The flag is mapped by CCommon.GetEditFlag rather than assigned, because the v4
                ' and v3 EEditFlag enums are separate types.
                .EditFlag = v4.DataConvertV51.UnityToUnity.v51toV30.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Convert CTrackSetting
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
        As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' source is read without a check. The nested TotalPrint, BwPrint, ColorPrint,
            ' ColorSend and BoxNumberLimit objects on dest must already exist, since only their
            ' fields are set here. ByRef lets a caller's variable receive a newly created object.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                'v2.50-2413 20071203 BEGIN
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The copied BwPrint and ColorPrint IsPrint values are overwritten by every
                    ' branch of the function-limit test below.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'v2.50 End
                '[ADD][2008.06.19] Ver982対応 BEGIN
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '[ADD][2008.06.19] Ver982対応 END

                With .ColorSend
                    ' This value is also replaced by the EnableFaxSend2 / EnablePrintSend2 test
                    ' below.
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'v2.50-2413 20071124 BEGIN
                'ファンクション制限
                With source.FunctionLimit
                    'コピー or スキャン or 印刷 = 全部
                    If ("All").Equals(.EnableCopy2) OrElse ("All").Equals(.EnableScan2) OrElse ("All").Equals(.EnablePrint2) Then
                        'カラー印刷、白黒印刷ともにTrue
                        dest.ColorPrint.IsPrint = True
                        ' All on any of copy, scan or print enables both colour and
                        ' black-and-white printing. This test runs before the BlackOnly one, so
                        ' All wins: EnableCopy2 BlackOnly with EnablePrint2 All ends with both
                        ' True. Equals on the literal is case-sensitive and is False for Nothing.
                        dest.BwPrint.IsPrint = True
                        'コピー or スキャン or 印刷 = 白黒のみ
                    ElseIf ("BlackOnly").Equals(.EnableCopy2) OrElse ("BlackOnly").Equals(.EnableScan2) OrElse ("BlackOnly").Equals(.EnablePrint2) Then
                        'カラー印刷はFalse。白黒印刷はTrue
                        dest.ColorPrint.IsPrint = False
                        ' Reached only when none of the three is All and at least one is
                        ' BlackOnly.
                        dest.BwPrint.IsPrint = True
                    Else
                        'カラー印刷、白黒印刷ともにFalse
                        dest.ColorPrint.IsPrint = False
                        ' Any other value, including Nothing or a different letter case, denies
                        ' both kinds of printing.
                        dest.BwPrint.IsPrint = False
                    End If

                    'ColorSend Property 
                    If ("All").Equals(.EnableFaxSend2) OrElse ("All").Equals(.EnablePrintSend2) Then
                        '送信ON/OFF　カラー送信(True)
                        dest.ColorSend.IsSend = True
                    Else
                        '送信ON/OFF　カラー送信(False)
                        dest.ColorSend.IsSend = False
                    End If

                End With

                'v2.50-2413 20071203 End
            End With
            ' The same object is also left in dest. ColorSend.IsSend is now True only when fax
            ' send or print send is All; BlackOnly counts as not allowed.
            Return dest

        End Function
        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
        As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count one for one. A Nothing dest becomes a new object, which
            ' ByRef also hands back to the caller's variable; source is read without a check.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert CSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                            As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying SizeCode and Count.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
