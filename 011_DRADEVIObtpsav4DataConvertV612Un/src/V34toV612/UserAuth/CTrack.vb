' Converts user-auth track records from the DataObjectV34 model into the DataObjectV612 model.
' CreateCollection builds a new destination collection by calling ConvertItem on each source
' entry. MoveCollection instead writes converted data into existing destination entries that are
' flagged Modified or Deleted, starting at a given index. ConvertItem copies one track's setting,
' counters, edit flag and clear flag, handing the parts to ConvertTrackSetting, ConvertTypeCounter
' and ConvertSizeCounter. Each converter fills the destination object it is given, or creates one
' when given Nothing, so callers choose between new objects and overwriting existing ones.
Imports TheBase = DRADEVIO.bt.psa.v4.DataObjectV34
Imports NewDest = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V34toV612.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoコレクションを変換を行う
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As TheBase.Device.UserAuth.CTrackInfoCollection) As NewDest.Device.UserAuth.CTrackInfoCollection

            ' The result keeps the source's enumeration order, and an empty source gives an empty
            ' collection. A Nothing sourceList makes the For Each throw a NullReferenceException.
            Dim resultList As New NewDest.Device.UserAuth.CTrackInfoCollection

            For Each source As TheBase.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new object. A Nothing source
                ' item comes back as Nothing and is passed to Add as is.
                resultList.Add(ConvertItem(source, Nothing))
            Next

            Return resultList
        End Function

        ''' <summary>
        '''  CTrackInfoコレクションを変換を行う
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As TheBase.Device.UserAuth.CTrackInfoCollection, ByRef destList As NewDest.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim lngCount As Integer = 0
            ' Holds the destination indices chosen in the first pass. It stays Nothing when none
            ' match, which is why lngCount guards the second pass.
            Dim lngNo() As Integer = Nothing
            Dim lngProcessCount As Integer = 0
            With destList
                ' Nothing is processed and 0 is returned unless intStartIndex is at or below the
                ' last index.
                If intStartIndex <= .Count - 1 Then
                    ' The first pass collects target slots. Example: flags Registered, Modified,
                    ' Appended, Deleted, Modified at indices 0 to 4 with intStartIndex 1 give
                    ' lngNo = {1, 3, 4} and lngCount = 3.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case NewDest.Device.Common.CEnumDefine.EEditFlag.Modified, NewDest.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per match, so its length always
                                ' equals lngCount after the assignment.
                                ReDim Preserve lngNo(lngCount)
                                lngNo(lngCount) = i
                                lngCount += 1
                        End Select
                    Next

                    If lngCount > 0 Then
                        ' The second pass pairs qualifying source items with the collected slots
                        ' in order. Source items with other flags, such as Deleted, are skipped
                        ' and use no slot. Example: with slots {1, 3, 4} and sources flagged
                        ' Modified, Deleted, Appended, index 1 and index 3 are overwritten, index
                        ' 4 stays untouched, and 2 is returned.
                        For Each source As TheBase.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case TheBase.Device.Common.CEnumDefine.EEditFlag.Registered, TheBase.Device.Common.CEnumDefine.EEditFlag.Appended, TheBase.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is used, so extra
                                    ' qualifying source items are not converted. ConvertItem writes into
                                    ' the existing destination object, so the list entry itself
                                    ' changes.
                                    If lngProcessCount >= lngCount Then Exit For
                                    ConvertItem(source, .Item(lngNo(lngProcessCount)))
                                    lngProcessCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten, from 0 up to lngCount.
            ' destList is ByRef, but only its items change; the reference itself is never
            ' reassigned.
            Return lngProcessCount

        End Function


        ''' <summary>
        ''' CTrackInfo1件の変換を行う
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As TheBase.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As NewDest.Device.UserAuth.CTrackInfo) As NewDest.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing even when a dest was supplied, leaving that dest
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New NewDest.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' TrackSetting is always replaced by a new object, even on an existing dest,
                ' because Nothing is passed as the destination. source.TrackSetting must not be
                ' Nothing, since ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, the destination's TrackCounter is left as
                ' it was, so an overwritten dest in MoveCollection keeps its earlier counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New NewDest.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim lngCount As Integer = 0


                        ' Each counter list is rebuilt from scratch rather than merged, and item
                        ' order is kept. Every source list must be non-Nothing, because its Count
                        ' is read.
                        .TotalCounterList = New NewDest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(lngCount), Nothing))
                        Next

                        .CopyCounterList = New NewDest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(lngCount), Nothing))
                        Next

                        .PrintCounterList = New NewDest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(lngCount), Nothing))
                        Next

                        .ScanFaxCounterList = New NewDest.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(lngCount), Nothing))
                        Next

                        .TotalSizeCounterList = New NewDest.Device.UserAuth.Parameter.CSizeCounterCollection
                        For lngCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(lngCount), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through Common.CCommon.GetEditFlag because the source
                ' and destination EEditFlag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTrackSettingの変換をおこなう
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As TheBase.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As NewDest.Device.UserAuth.Parameter.CTrackSetting) As NewDest.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing also gets the new
            ' object in that variable. ConvertItem passes a literal Nothing and relies on the
            ' return value alone.
            If dest Is Nothing Then
                dest = New NewDest.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword


                ' The nested objects TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' are not created here. They must already exist on dest, and their source
                ' counterparts must be non-Nothing.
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
                    ' The three print-related limits come from two flags: color plus
                    ' black-and-white gives All, black-and-white only gives BlackOnly, color only
                    ' also gives All, and neither gives Off.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan and fax are never set to Off. ColorSend.IsSend True gives All, and
                    ' False gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Both custom patterns are always disabled, whatever the source holds, since the
                ' source model supplies no value for them.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTypeCounterの変換をおこなう
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As TheBase.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As NewDest.Device.UserAuth.Parameter.CTypeCounter) As NewDest.Device.UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count one to one; a Nothing source throws here.
            If dest Is Nothing Then
                dest = New NewDest.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounterの変換をおこなう
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As TheBase.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As NewDest.Device.UserAuth.Parameter.CSizeCounter) As NewDest.Device.UserAuth.Parameter.CSizeCounter
            ' Copies SizeCode and Count one to one, creating the destination first if none was
            ' given.
            If dest Is Nothing Then
                dest = New NewDest.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
