' Converts user-authentication track data (track settings plus per-track counters) from the V511s
' device data objects into their V50 counterparts. CreateCollection builds a new V50 collection,
' while MoveCollection overwrites existing V50 entries in place. Both hand each track to
' ConvertItem, which passes the setting to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every converter fills the destination it is given, or
' creates one when handed Nothing, and returns that object. The methods are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Namespace V511stoV50.UserAuth
    Public Class CTrack


#Region "trackCounter conversion"
        '''-----------------------------------------------------------------------------
        ''' <summary>
        '''     create collection for ,convert and set parameters</summary>
        ''' <param name="sourceList">
        '''     Source track info collection.</param>
        ''' <returns>
        '''     A <see cref="CTrackInfo" />Collection.</returns>
        '''-----------------------------------------------------------------------------
        Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection) _
                As DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' Assigning to the function name sets the return value; items are appended in source
            ' order, so positions match the source one to one.
            CreateCollection = New DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' Each item gets a brand-new destination because Nothing is passed; a Nothing source
            ' item comes back as Nothing from ConvertItem and is added as a Nothing entry.
            For Each tc As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                'create new collection and convert item by item from source to dest
                CreateCollection.Add(ConvertItem(tc, Nothing))
            Next
        End Function

        '''-----------------------------------------------------------------------------
        ''' <summary>
        '''     Move to track info Collection. </summary>
        ''' <param name="sourceList">
        '''     Source track info Collection.</param>
        ''' <param name="destList">
        '''     Destination track info Collection.</param>
        ''' <param name="intStartIndex">
        '''     Start index in the destination collection.</param>
        ''' <returns>
        '''     Number of moved items.</returns>
        '''-----------------------------------------------------------------------------

        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer _
            ) As Integer

            Dim i As Integer
            ' arrListNo holds the destination indexes that may be overwritten, in ascending order;
            ' it stays Nothing until the first match and grows one slot at a time with ReDim
            ' Preserve, so intListCount is always its length.
            Dim arrListNo() As Integer = Nothing
            Dim intListCount As Integer
            ' intCount counts converted items and also serves as the next position to use in
            ' arrListNo.
            Dim intCount As Integer

            intListCount = 0
            intCount = 0

            With destList

                ' When intStartIndex is beyond the last index, nothing is overwritten and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    ' Create "ListNo targeted for overwrite" list.
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Modified or Appended (the V50 flags
                        ' imported above) become overwrite slots; the empty Case branches fall
                        ' through to the ReDim below, while any other flag skips the index.
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Modified
                            Case EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve arrListNo(intListCount)
                        arrListNo(intListCount) = i
                        intListCount = intListCount + 1
                    Next i

                    ' Example: a destination of five items with start index 2, whose flags at
                    ' indexes 2, 3 and 4 are Modified, some other value and Appended, gives slots
                    ' {2, 4}.
                    If intListCount > 0 Then
                        For Each SrcTemplate As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items are filtered by the V511s flags, and Deleted ones are
                            ' taken as well; they fill the slots in source order, so the n-th
                            ' qualifying source item goes to the n-th slot.
                            Select Case SrcTemplate.EditFlag
                                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Continuing the example, with three qualifying source items
                                    ' the first two overwrite indexes 2 and 4, the third hits this
                                    ' exit, and the function returns 2. ConvertItem writes into
                                    ' the existing destination object through its reference, so
                                    ' its return value is not needed here.
                                    If intCount >= intListCount Then Exit For
                                    'convert current item to dest
                                    ConvertItem(SrcTemplate, .Item(arrListNo(intCount)))
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If

                End If

            End With

            ' Return Variables.
            MoveCollection = intCount

        End Function

        ''' <summary>
        ''' Fills dest when one is given, otherwise a new object, and returns it; MoveCollection
        ''' relies on the reuse path and CreateCollection on the new-object path.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo, _
         ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo
            Dim s As Integer


            ' A missing source yields Nothing even when a dest was passed, and that dest is left
            ' untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' The setting is always rebuilt as a new object, replacing whatever TrackSetting
                ' dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, a reused dest keeps its previous TrackCounter.
                ' When it has one, all five counter lists are rebuilt from scratch, so old entries
                ' in dest never survive. The source lists are read through Count without a Nothing
                ' check, so each one must exist.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'totalcounterlist
                        s = 0
                        ' Counter lists keep the source order, and each entry is converted into a
                        ' new object.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For s = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(s), Nothing))
                        Next

                        'copycounterlist
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For s = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(s), Nothing))
                        Next

                        'printcounterlist
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For s = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(s), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For s = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(s), Nothing))
                        Next


                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For s = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(s), Nothing))
                        Next
                    End With
                End If


                ' The flag is mapped between the two enum types by the shared helper rather than
                ' copied directly.
                .EditFlag = DataConvertV50.UnityToUnity.V511stoV50.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Scalar fields are copied as they are. The nested limit objects (TotalPrint, BwPrint and
        ''' so on) are written through but not created here, so the dest passed in, or the one built
        ''' below, must already hold them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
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

                ' Function limits are derived from the two print flags. Colour on gives "All"
                ' whether or not black-and-white is on, black-and-white alone gives "BlackOnly",
                ' and neither gives "Off"; copy, print-send and print always receive the same
                ' value. For example, ColorPrint.IsPrint = True with BwPrint.IsPrint = False falls
                ' to the third branch and sets all three to "All".
                With .FunctionLimit

                    '--- Print ------------------------
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"

                    End If

                    '--- Send -------------------------
                    If source.ColorSend.IsSend Then
                        ' Sending never maps to "Off": without colour send, fax send and scan are
                        ' still allowed as "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"

                    End If

                End With 'Function Limit

                ' 一旦ＯＦＦ
                With .CopyCustomPattern
                    ' Both custom patterns are disabled regardless of the source, and no source
                    ' field is read for them.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With


            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, a caller passing a variable would see it set to the new object;
        ''' ConvertItem passes Nothing and uses the return value instead.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for size counters, copying the size code
        ''' and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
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
