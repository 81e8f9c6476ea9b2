' Converts user-authentication track records (track settings plus per-track counters) from the
' V345 data object model into the V521 model. ConvertItem does the core work: it builds or fills
' one V521 track, hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. CreateCollection builds a fresh V521 list with one
' converted entry per source entry. MoveCollection instead overwrites existing entries of a V521
' list in place, pairing source tracks with eligible destination slots in order. All members are
' Shared and keep no state between calls, and the monochrome flag passed down from the collection
' methods only affects how function limits are derived.
Namespace V345toV521.UserAuth
    Public Class CTrack

#Region " Methods "

        ''' <summary>
        ''' Produces one destination entry per source entry, in the same order, each a new object
        ''' because no destination is passed to ConvertItem. An empty source gives an empty
        ''' collection, and a Nothing source entry is added as Nothing because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection
            Dim retTrackList As New DataObjectV521.Device.UserAuth.CTrackInfoCollection
            For Each sourceTrack As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                retTrackList.Add(ConvertItem(sourceTrack, Nothing, IsMonochrome))
            Next
            Return retTrackList
        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones, and returns how many
        ''' were overwritten. The first pass collects indexes from intStartIndex onward whose flag
        ''' is Modified. The second pass writes each Modified or Deleted source track into the next
        ''' collected slot. Example: destination flags Registered, Modified, Deleted, Modified with
        ''' start 0 give slots 1 and 3; source flags Modified, Registered, Deleted, Modified put
        ''' source 0 into slot 1 and source 2 into slot 3, then stop and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer


            ' *** declare elements ***********************************
            Dim shtStoragePoint As Integer
            ' Number of slot indexes collected so far, which is also the used length of
            ' intStrageRecord.
            Dim intActStroagePointLen As Integer
            Dim intStrageRecord As Integer()
            ' Counts the source tracks written so far; it is the next index into intStrageRecord
            ' and also the return value.
            Dim sCount As Integer = 0
            Dim intCount As Integer = 0

            ' *** initialize elements ********************************
            intStrageRecord = Nothing
            intActStroagePointLen = 0

            ' *** for init ******************************************
            With destList
                ' makes array of storage point
                If intStartIndex <= (.Count - 1) Then
                    For shtStoragePoint = intStartIndex To (.Count - 1)
                        ' Only an entry flagged Modified falls out of the Select and is recorded;
                        ' Registered, Deleted and any other flag skip to the next index.
                        Select Case .Item(shtStoragePoint).EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                Continue For
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Continue For
                            Case Else
                                Continue For

                        End Select

                        ' increment storage points array
                        ReDim Preserve intStrageRecord(intActStroagePointLen)
                        intStrageRecord(intActStroagePointLen) = shtStoragePoint

                        intActStroagePointLen += 1
                    Next shtStoragePoint
                End If

                If intActStroagePointLen > 0 Then
                    For Each sourceTrack As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                        ' Registered source tracks are skipped, so only Modified or Deleted ones
                        ' use up a slot; any other flag is ignored.
                        Select Case sourceTrack.EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                                Continue For
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, and the remaining
                                ' source tracks are not written anywhere.
                                If sCount >= intActStroagePointLen Then Exit For
                                ' The return value is discarded because ConvertItem fills the
                                ' passed entry in place, so the object already held in destList is
                                ' the one updated.
                                ConvertItem(sourceTrack, .Item(intStrageRecord(sCount)), IsMonochrome)
                                sCount += 1
                                Continue For
                            Case Else
                                Continue For
                        End Select

                    Next
                End If
            End With

            Return sCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
        ''' and returns it. When dest is an existing entry, as from MoveCollection, its TrackSetting
        ''' is always replaced by a new object. Its counters are replaced only if the source has
        ''' counters, and EditFlag and IsExecuteCounterClear are overwritten.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo
            ' check argument
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' Track Setting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' Track Counter
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Total Counter
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must be non-null because its Count is read; an
                        ' empty list yields an empty destination list. Entries are converted into
                        ' new objects in the same order.
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), _
                                                                     Nothing))
                        Next i

                        ' Copy Counter
                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), _
                                                                    Nothing))
                        Next i

                        ' PrintCounter
                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), _
                                                                     Nothing))
                        Next i

                        ' ScanAndFaxCounter
                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), _
                                                                       Nothing))
                        Next i

                        ' 2008.03.26 total size counter changed
                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), _
                                                                         Nothing))
                        Next i
                    End With
                End If

                ' EditFlag
                .EditFlag = V345toV521.Common.CCommon.GetEditFlag(source.EditFlag)

                ' IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest

        End Function
        ''' <summary>
        ''' Create the destination TrackSetting class from the source class.
        ''' </summary>
        ''' <param name="source">Convert source class to instance</param>
        ''' <param name="dest">Convert destination class to instance</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object
            ' through that variable as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest

                ' Identity, name, description and password fields are copied as they are; source
                ' must not be Nothing because it is read without a check.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' 2007.08.20 15°HÍxupdvUPDATE
                ' 2007.08.30 15°HÍxupdb@UPDATE
                With .TotalPrint
                    ' Limits are written into the sub-objects dest already holds rather than into
                    ' newly created ones.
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

                ' 2007.11.01 Ï»xupdvUPDATE
                ' 2007.11.01 Ï»xupdb@UPDATE
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' FunctionLimit is not copied but derived from the source's print and send
                ' permissions, with the monochrome flag choosing between two rule sets.
                With .FunctionLimit
                    If (Not IsMonochrome) Then
                        ' On a colour device, copy, scan and print become All whenever colour
                        ' printing is allowed, BlackOnly if only black-and-white printing is, and
                        ' Off if neither is allowed. Example: ColorPrint.IsPrint False,
                        ' BwPrint.IsPrint True and ColorSend.IsSend False give BlackOnly for all
                        ' five functions.
                        If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf (source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send become All when colour sending is allowed,
                        ' otherwise BlackOnly; they never become Off.
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are All regardless of
                        ' the source, and only fax send and scan follow the colour-send
                        ' permission.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Custom copy and scan patterns are disabled for every converted track, whatever
                ' the source holds.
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
        ''' Create the destination TypeCounter class from the source class.
        ''' </summary>
        ''' <param name="source">Convert source class to instance</param>
        ''' <param name="dest">Convert destination class to instance</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem calls this with Nothing, so each counter entry becomes a new object
            ' holding the source's counter type and count.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            With dest

                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Create the destination SizeCounter class from the source class.
        ''' </summary>
        ''' <param name="source">Convert source class to instance</param>
        ''' <param name="dest">Convert destination class to instance</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and count into a new
            ' object when dest is Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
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
