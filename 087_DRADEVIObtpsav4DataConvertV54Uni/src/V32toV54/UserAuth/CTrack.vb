' Converts V32 department track records into V54 ones, either building a new collection or
' overwriting chosen slots of an existing V54 collection. CreateCollection converts every source
' record. MoveCollection collects destination slots flagged Appended or Modified from
' intStartIndex on, then fills them in order with source records flagged Registered, Appended or
' Modified. ConvertItem builds each record using ConvertTrackSetting for the settings, and
' ConvertTypeCounter and ConvertSizeCounter for the counter lists. The V54 per-function colour
' permissions are derived from the V32 print and send flags rather than copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V32toV54.UserAuth
    ''' <summary>
    ''' Converts department track records, with their settings and usage counters, from the V32 data
    ''' objects to the V54 ones.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <returns>New Collection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection

            ' Every source record is converted. A Nothing record in sourceList is added as
            ' Nothing, since ConvertItem returns Nothing for it.
            Dim intRetDestList As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection

            For Each itemSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                intRetDestList.Add(ConvertItem(itemSource, Nothing))
            Next

            Return intRetDestList
        End Function

        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <returns>Convert Count</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Returns how many destination slots were overwritten, never more than the number of
            ' slots collected. Example: dest has Count 6, intStartIndex is 1, and the flags at
            ' indexes 1 to 5 are Modified, Deleted, Appended, Registered, Modified, which gives
            ' slots 1, 3 and 5. With two eligible source records only slots 1 and 3 are written,
            ' the result is 2, and slot 5 stays as it was.
            Dim i As Integer
            Dim intDestCount As Integer
            ' arrDestEditPos lists writable slot indexes and grows by ReDim Preserve.
            ' intDestEditPos is its length, and intDestCount is the next position to fill.
            Dim intDestEditPos As Integer
            Dim arrDestEditPos() As Integer = Nothing

            intDestEditPos = 0
            intDestCount = 0
            With destList
                ' Nothing is moved unless intStartIndex is at or below the last index. With Count 5,
                ' a start of 5 or more returns 0 and leaves destList unchanged.
                If intStartIndex <= .Count - 1 Then
                    'Get Edit Position
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' An empty Case in Visual Basic does not fall through. Registered
                            ' slots are therefore skipped, just like Deleted ones below, and only
                            ' Appended and Modified slots are recorded.
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Add Case
                                ReDim Preserve arrDestEditPos(intDestEditPos)
                                arrDestEditPos(intDestEditPos) = i
                                intDestEditPos += 1
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Edit Case
                                ReDim Preserve arrDestEditPos(intDestEditPos)
                                arrDestEditPos(intDestEditPos) = i
                                intDestEditPos += 1
                        End Select
                    Next i

                    If intDestEditPos > 0 Then
                        ' Source records with flags other than Registered, Appended and Modified,
                        ' such as Deleted, are skipped without consuming a slot.
                        For Each itemSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case itemSource.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once all collected slots are filled.
                                    If intDestCount >= intDestEditPos Then Exit For
                                    ' The return value is discarded. The existing destination
                                    ' record is updated in place because it is passed as a
                                    ' non-Nothing dest.
                                    ConvertItem(itemSource, .Item(arrDestEditPos(intDestCount)))
                                    intDestCount += 1
                            End Select
                        Next itemSource
                    End If
                End If
            End With

            Return intDestCount
        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <returns>New Item</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
            Dim lngRetCount As Integer

            ' A Nothing source returns Nothing at once, leaving any given dest untouched.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so a record created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
            With dest
                ' TrackSetting is always replaced by a newly built object, so settings already on
                ' dest are not kept. source.TrackSetting is dereferenced inside
                ' ConvertTrackSetting, so it must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had;
                ' otherwise a new counter object replaces it.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'Total Counter
                        lngRetCount = 0
                        ' Each counter list starts as a new collection, so counters on a reused
                        ' dest are dropped rather than merged. A source list of three entries
                        ' gives exactly three converted entries, in the same order.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngRetCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(lngRetCount), Nothing))
                        Next

                        'Copy Counter
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngRetCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(lngRetCount), Nothing))
                        Next

                        'Print Counter
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngRetCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(lngRetCount), Nothing))
                        Next

                        'ScanFax Counter
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngRetCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(lngRetCount), Nothing))
                        Next

                        'Total Size Counter
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For lngRetCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(lngRetCount), Nothing))
                        Next

                    End With
                End If

                ' The edit flag goes through the same CCommon.GetEditFlag mapping the other
                ' converters use, and the counter-clear request is copied as is.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V32toV54.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest

        End Function

        '''<summary>
        ''' Convert Item
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting

            ' Copies identity, password and limit fields directly. It then derives the V54
            ' function permissions from the V32 print and send flags, and always disables the
            ' custom patterns.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Bw Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Box Number Limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'Function Limit
                With .FunctionLimit
                    ' Print, copy and print-send permissions follow ColorPrint.IsPrint first:
                    ' colour allowed gives All whatever BwPrint says, so the first and third
                    ' branches produce the same values. Colour off with black-and-white on gives
                    ' BlackOnly, and both off gives Off. Example: ColorPrint.IsPrint False with
                    ' BwPrint.IsPrint True sets all three to BlackOnly.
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

                    ' Fax send and scan depend only on ColorSend.IsSend and are never set to Off
                    ' here: True gives All and False gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'Custom Pattern
                With .CopyCustomPattern
                    ' Both custom patterns are disabled for every converted record, and nothing in
                    ' the V32 setting feeds them.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count one to one, and is used for the total, copy, print
            ' and scan-fax lists. source must not be Nothing, since its members are read directly.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

            ' The same one-to-one copy as ConvertTypeCounter, keyed by SizeCode, for the total
            ' size counter list.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

    End Class

End Namespace
