' Converts track records, meaning settings, usage counters and edit state, from V52 to V5211.
' CreateCollection produces a new list by converting every entry. MoveCollection writes converted
' entries into existing target slots whose edit flag marks them as reusable. Both rely on
' ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter, ConvertSizeCounter and the
' shared edit-flag mapping. IsMonochrome passes down this chain and changes only the copy and
' print limits in the track setting step.
Namespace V52tov5211.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Each source entry gets a new target entry, kept in source order. A Nothing entry in the
        ''' source is added as Nothing, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Dim DestList As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            For Each Item As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                DestList.Add(ConvertItem(Item, Nothing, IsMonochrome))
            Next
            Return DestList
        End Function
        ''' <summary>
        ''' Reuses target slots instead of appending. It returns how many source entries were
        ''' written, which is at most the number of reusable slots found. Only existing target items
        ''' are changed, and the list itself keeps its length.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim intCount As Integer
            Dim intMoveCount As Integer = 0
            ' Holds the target positions of reusable slots, in ascending order, grown one element
            ' at a time as each slot is found.
            Dim ArrIndex As Integer() = Nothing
            Dim objUser As DataObjectV52.Device.UserAuth.CTrackInfo
            Dim intExeCount As Integer = 0

            With destList
                ' Runs only when at least one entry lies at or after intStartIndex. Otherwise
                ' nothing is written and 0 is returned.
                If intStartIndex < .Count Then
                    For intCount = intStartIndex To .Count - 1
                        ' A slot counts as reusable only when its flag is Deleted or Modified;
                        ' entries before intStartIndex are never examined.
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                                ReDim Preserve ArrIndex(intMoveCount)
                                ArrIndex(intMoveCount) = intCount
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next
                    If intMoveCount > 0 Then
                        ' Example with intStartIndex 0: dest flags [Delete, Add, NoneChange] give
                        ' slots 0 and 2. Source flags [Change, Delete, Add] then write Change into
                        ' slot 0 and Add into slot 2, and the method returns 2. Once the slots
                        ' are used up, the remaining eligible source entries are skipped.
                        For Each objUser In sourceList

                            Select Case objUser.EditFlag
                                ' Only source entries in these three states are placed. Entries in
                                ' any other state, such as Deleted, are passed over and use no
                                ' slot.
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' The check sits before the write, so the loop stops at the
                                    ' first eligible entry that has no slot left.
                                    If intExeCount >= intMoveCount Then Exit For
                                    ' The existing target object is overwritten in place. Its edit
                                    ' flag becomes the source's flag, so the slot no longer reads
                                    ' as Deleted or Modified.
                                    ConvertItem(objUser, .Item(ArrIndex(intExeCount)), IsMonochrome)
                                    intExeCount = intExeCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' 0 when intStartIndex is at or past the end, or when no reusable slot exists.
            Return intExeCount
        End Function
        ''' <summary>
        ''' Works either as a fresh conversion (Dest Nothing) or as an overwrite of an existing
        ''' entry, as MoveCollection uses it.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal Source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal Dest As DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfo
            If Source Is Nothing Then
                Return Nothing
            End If
            If Dest Is Nothing Then
                Dest = New DataObjectV5211.Device.UserAuth.CTrackInfo
            End If
            With Dest
                ' Passing Nothing replaces the track setting with a new object on every call
                ' rather than updating the one an existing Dest held.
                .TrackSetting = ConvertTrackSetting(Source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counters, Dest keeps its current TrackCounter. On a
                ' reused slot that means the previous counters remain.
                If Source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = Source.TrackCounter.TrackID
                        .TrackType = Source.TrackCounter.TrackType

                        Dim intCount As Integer = 0

                        ' Each counter list is rebuilt from scratch, so earlier contents of a
                        ' reused entry are dropped. The source's lists must all be non-Nothing
                        ' whenever TrackCounter is present.
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To Source.TrackCounter.TotalCounterList.Count - 1
                            ' Explicitly set to Nothing on every pass. A VB local declared inside
                            ' a loop otherwise keeps its previous value, and ConvertTypeCounter
                            ' would then overwrite and re-add the last counter instead of creating
                            ' a new one.
                            Dim Item As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .TotalCounterList.Add(ConvertTypeCounter(Source.TrackCounter.TotalCounterList(intCount), Item))
                        Next

                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To Source.TrackCounter.CopyCounterList.Count - 1
                            Dim Item As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .CopyCounterList.Add(ConvertTypeCounter(Source.TrackCounter.CopyCounterList(intCount), Item))
                        Next

                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To Source.TrackCounter.PrintCounterList.Count - 1
                            Dim Item As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .PrintCounterList.Add(ConvertTypeCounter(Source.TrackCounter.PrintCounterList(intCount), Item))
                        Next

                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To Source.TrackCounter.ScanFaxCounterList.Count - 1
                            Dim Item As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .ScanFaxCounterList.Add(ConvertTypeCounter(Source.TrackCounter.ScanFaxCounterList(intCount), Item))
                        Next

                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To Source.TrackCounter.TotalSizeCounterList.Count - 1
                            Dim Item As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter = Nothing
                            .TotalSizeCounterList.Add(ConvertSizeCounter(Source.TrackCounter.TotalSizeCounterList(intCount), Item))
                        Next
                    End With
                End If
                ' Sets the edit flag after all data, so the converted entry carries the source's
                ' state whatever Dest held before.
                .EditFlag = Common.CCommon.GetEditFlag(Source.EditFlag)
                .IsExecuteCounterClear = Source.IsExecuteCounterClear
            End With
            Return Dest
        End Function
        ''' <summary>
        ''' Fills a supplied or newly created track setting. IsMonochrome only affects the copy and
        ''' print limits; every other field is assigned directly.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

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
                    ' SCRsys-Id/05 - 20141219 - Start
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' SCRsys-Id/05 - 20141219 - End

                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    Else
                        ' SCRsys-Id/11 - 20141202 - Start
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
                        ' SCRsys-Id/11 - 20141202 - End
                    End If
                    ' Scan and fax limits are not affected by the colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same target pattern as the other converters: a Nothing target is created and returned
        ''' through ByRef and the return value, with only type and count set.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Size counters follow the same pattern, carrying only the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
