' Converts user-authentication track data from the V512s data objects into the V53 data objects.
' CreateCollection builds a fresh V53 collection by running ConvertItem on each source entry.
' MoveCollection instead writes edited source entries into existing destination entries that are
' flagged Appended or Modified. ConvertItem is the per-entry step: it hands the settings to
' ConvertTrackSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down through each level and is read only
' where ConvertTrackSetting sets the function limits.
Namespace V512stoV53.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so conversions keep no state between calls.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns a new destination collection with one entry per source entry, in source order.
        ''' An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection()

            For Each sourceItem As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new object for
                ' each entry. A Nothing source entry comes back as Nothing and is added as a
                ' Nothing entry.
                destList.Add(CTrack.ConvertItem( _
                    sourceItem, _
                    Nothing, _
                    IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Writes edited source entries into existing destination entries from intStartIndex onward
        ''' and returns how many were written. destList is not replaced; only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) _
        As Integer
            ' Convert items with Add/Delete/Modify
            ' Find indexes for Add/Modify items in destList
            Dim intDestIndexes() As Integer = Nothing
            Dim intIndexOfIntDestIndexes As Integer = 0
            Dim intSourceIndex As Integer = 0

            ' When intStartIndex is past the last destination index, nothing is scanned and the
            ' function returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For intLocalSourceIndex As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intLocalSourceIndex).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The array grows by one element per match. After the loop it holds
                            ' intIndexOfIntDestIndexes destination indexes in ascending order.
                            ReDim Preserve intDestIndexes(intIndexOfIntDestIndexes)
                            intDestIndexes(intIndexOfIntDestIndexes) = intLocalSourceIndex
                            intIndexOfIntDestIndexes = intIndexOfIntDestIndexes + 1
                    End Select
                Next

                If intIndexOfIntDestIndexes > 0 Then
                    ' The n-th source item flagged Add, Modify or Delete is written into the n-th
                    ' collected destination item. Delete items take a slot too. Example:
                    ' destination flags None, Add, Modify, None, Add from index 0 give slots 1, 2
                    ' and 4. The first three edited source items go there. A fourth is not
                    ' written.
                    For Each sourceItem As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with any other flag are skipped and use up no destination
                        ' slot.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Stops once every collected slot is filled, so intDestIndexes is
                                ' never read past its end.
                                If intSourceIndex >= intIndexOfIntDestIndexes Then Exit For
                                ' The destination item already exists, so ConvertItem writes into
                                ' that object and its return value is not needed.
                                CTrack.ConvertItem( _
                                    sourceItem, _
                                    destList(intDestIndexes(intSourceIndex)), _
                                    IsMonochrome)
                                intSourceIndex = intSourceIndex + 1
                        End Select
                    Next

                End If
            End If

            ' The count runs from 0 up to the number of collected slots.
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV53.Device.UserAuth.CTrackInfo

            Dim i As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new settings object, so any
                ' settings object already on dest is replaced rather than reused.
                .TrackSetting = CTrack.ConvertTrackSetting( _
                    source.TrackSetting, _
                    Nothing, _
                    IsMonochrome)

                ' When the source has no counter, the destination's TrackCounter is left as it
                ' was.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter replaces any existing one, and each of the five lists below is
                    ' rebuilt from scratch in source order. Destination lists therefore never keep
                    ' earlier entries.
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.TotalCounterList.Item(i), _
                                Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.CopyCounterList.Item(i), _
                                Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.PrintCounterList.Item(i), _
                                Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.ScanFaxCounterList.Item(i), _
                                Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                source.TrackCounter.TotalSizeCounterList.Item(i), _
                                Nothing))
                        Next

                    End With
                End If

                ' The edit flag is not copied directly. It is mapped from the V512s flag by
                ' GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies track settings into dest, creating it when it is Nothing. dest is ByRef, so a
        ''' caller's Nothing variable receives the new object. source and each of its sub-objects
        ''' read below must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The limit groups are copied member by member into dest's existing sub-objects,
                ' so those sub-objects must already exist on dest.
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

                ' On a colour device, copy, print and print-send are "All" whenever colour
                ' printing is allowed. They are "BlackOnly" when only black-and-white printing is
                ' allowed, and "Off" when neither is. Example: ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True gives "BlackOnly" for all three.
                With .FunctionLimit
                    If Not IsMonochrome Then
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

                        ' Fax send and scan are "All" when colour sending is allowed and
                        ' "BlackOnly" otherwise. The same rule applies in the monochrome branch.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print-send are always "All",
                        ' whatever the source print flags say.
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

                ' Custom patterns are always disabled because nothing from the source is mapped to
                ' them.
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
        ''' Copies the counter type and count into dest, creating it when it is Nothing. Callers
        ''' here always pass Nothing, so each call returns a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
        As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but it copies a size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
        As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function

    End Class

End Namespace
