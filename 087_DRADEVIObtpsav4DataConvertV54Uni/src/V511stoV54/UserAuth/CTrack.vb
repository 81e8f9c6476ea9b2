' Converts V511s user-authentication track entries, each holding a track setting and optional
' counters, into V54 entries. CreateCollection builds a new list from every source entry.
' MoveCollection overwrites the Appended or Modified slots of an existing V54 list with
' Registered, Appended or Modified sources, paired by order. Both hand each entry to ConvertItem,
' which always rebuilds the setting through ConvertTrackSetting and rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and
' only affects the function limits that ConvertTrackSetting derives from the print and send
' permissions.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V511stoV54.Common

Namespace V511stoV54.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection _
       , ByVal IsMonochrome As Boolean _
       ) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            ' Every source entry is converted with no edit-flag filter. ConvertItem returns
            ' Nothing for a Nothing source, and that result is added as it is.
            Dim destList As New DataObjectV54.Device.UserAuth.CTrackInfoCollection()
            Dim item_s As DataObjectV511s.Device.UserAuth.CTrackInfo

            For Each item_s In sourceList
                destList.Add(ConvertItem(item_s, Nothing _
                , IsMonochrome))
            Next

            Return destList
        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer _
          , ByVal IsMonochrome As Boolean _
       ) As Integer
            Dim listIndex As Integer
            Dim ArrayIndexes() As Integer = Nothing
            Dim ArrayCnt As Integer = 0
            Dim ConvertCnt As Integer = 0

            ' The local variable holds the same list reference as destList, so entries are changed
            ' in the caller's list. Clearing it at the end affects only this local variable, never
            ' the caller's destList.
            Dim _destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection _
                = destList

            Dim item_s As DataObjectV511s.Device.UserAuth.CTrackInfo

            ' If intStartIndex is beyond the last index, nothing is converted and 0 is
            ' returned.
            If (intStartIndex <= _destList.Count - 1) Then
                For listIndex = intStartIndex To _destList.Count - 1
                    ' A Case with an empty body ends the Select and falls through to the recording
                    ' step below. Only Appended and Modified slots are recorded; every other flag
                    ' continues to the next index.
                    Select Case _destList(listIndex).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else : Continue For
                    End Select

                    ' Each recorded slot grows the array by one with Preserve, so ArrayIndexes
                    ' stays in ascending index order.
                    ReDim Preserve ArrayIndexes(ArrayCnt)
                    ArrayIndexes(ArrayCnt) = listIndex
                    ArrayCnt = ArrayCnt + 1
                Next

                If (ArrayCnt > 0) Then
                    For Each item_s In sourceList
                        ' The same pattern applies on the source side: Registered, Appended and
                        ' Modified entries are used and all others are skipped. There is no
                        ' send-mode check here.
                        Select Case item_s.EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else : Continue For
                        End Select

                        ' Example: two recorded slots at indices 3 and 7 and four qualifying
                        ' sources give writes to 3 and 7. The third source then hits this exit,
                        ' and 2 is returned.
                        If ConvertCnt >= ArrayCnt Then Exit For
                        ' ConvertItem fills the existing slot object in place, so its return value
                        ' is not used.
                        ConvertItem( _
                        item_s, _
                        _destList(ArrayIndexes(ConvertCnt)) _
                        , IsMonochrome _
                        )
                        ConvertCnt = ConvertCnt + 1
                    Next
                End If
            End If

            _destList = Nothing

            Return ConvertCnt
        End Function

        Public Shared Function ConvertItem( _
           ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo _
        , ByVal dest As DataObjectV54.Device.UserAuth.CTrackInfo _
        , ByVal IsMonochrome As Boolean _
        ) As DataObjectV54.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing back without creating or touching dest.
            If (source Is Nothing) Then Return Nothing
            ' dest is ByVal here, so a new entry created for a Nothing argument reaches the caller
            ' only through the return value.
            If (dest Is Nothing) Then _
            dest = New DataObjectV54.Device.UserAuth.CTrackInfo
            Dim indexAdd As Integer

            With dest

                ' Passing Nothing always yields a new setting object, so any setting already on a
                ' reused destination entry is replaced rather than merged.
                .TrackSetting = ConvertTrackSetting( _
                 source.TrackSetting _
                , Nothing _
                , IsMonochrome _
                )

                ' When the source has no counter, dest.TrackCounter keeps its existing value. A
                ' reused slot therefore keeps its old counter.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        indexAdd = 0

                        ' Each counter list is replaced by a new collection and filled in source
                        ' order, so old counts in a reused entry never mix with new ones. An empty
                        ' source list runs zero passes and leaves an empty collection.
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For indexAdd = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                             ConvertTypeCounter( _
                             source.TrackCounter.TotalCounterList(indexAdd) _
                           , Nothing _
                           ) _
                           )
                        Next
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For indexAdd = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                             ConvertTypeCounter( _
                           source.TrackCounter.CopyCounterList(indexAdd) _
                           , Nothing _
                           ) _
                           )
                        Next
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For indexAdd = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                             ConvertTypeCounter( _
                           source.TrackCounter.PrintCounterList(indexAdd) _
                           , Nothing _
                           ) _
                           )
                        Next
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For indexAdd = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                             ConvertTypeCounter( _
                           source.TrackCounter.ScanFaxCounterList(indexAdd) _
                           , Nothing _
                           ) _
                           )
                        Next
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For indexAdd = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                            ConvertSizeCounter( _
                          source.TrackCounter.TotalSizeCounterList(indexAdd) _
                          , Nothing _
                          ) _
                          )
                        Next

                    End With

                End If

                ' The flag goes through CCommon.GetEditFlag because the V511s and V54 edit flags
                ' are different enumerations.
                .EditFlag = CCommon.GetEditFlag _
                ( _
                  source.EditFlag _
                )

                .IsExecuteCounterClear = _
               source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting _
        , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting _
        , ByVal IsMonochrome As Boolean _
        ) As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then _
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The limit groups are written into sub-objects that dest already holds, so a new
                ' CTrackSetting must already provide them.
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
                    ' On a colour device, copy, print-send and print become All whenever colour
                    ' printing is allowed. They become BlackOnly when only black-and-white
                    ' printing is allowed, and Off when neither is. Example: ColorPrint.IsPrint
                    ' False and BwPrint.IsPrint True give BlackOnly for all three.
                    If Not (IsMonochrome) Then
                        'Copy / PrintSend / Print
                        If ((source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint)) Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf (Not (source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint)) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf ((source.ColorPrint.IsPrint) AndAlso Not (source.BwPrint.IsPrint)) Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        'FaxSend / Scan
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            ' Fax send and scan depend only on ColorSend.IsSend. Without colour
                            ' sending they fall back to BlackOnly, never Off.
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print-send are always All,
                        ' whatever the print flags say. Fax send and scan follow the same
                        ' ColorSend rule as the colour branch.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        'FaxSend / Scan
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                With .CopyCustomPattern
                    ' Both custom patterns are always disabled; nothing from the source sets them.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter _
        , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef, so a Nothing argument is replaced by a new counter that the caller's
            ' variable also receives. ConvertItem passes a literal Nothing and uses the return
            ' value.
            If (dest Is Nothing) Then _
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter _
        , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same rule as ConvertTypeCounter; only the size code and the count are
            ' carried over.
            If (dest Is Nothing) Then _
            dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
