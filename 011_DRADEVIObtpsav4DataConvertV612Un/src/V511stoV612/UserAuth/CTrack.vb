' Converts account-tracking records from the V511s data objects into the V612 data objects.
' CreateCollection builds a new V612 item for every source item. MoveCollection instead writes
' into existing destination items whose edit flag is Appended or Modified, pairing them in order
' with source items. ConvertItem does the per-record work, passing settings to ConvertTrackSetting
' and counters to ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag reaches
' ConvertTrackSetting and decides how the copy, print and send function limits are derived.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V511stoV612.Common

Namespace V511stoV612.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Passes Nothing as the target, so every source entry becomes a freshly created item,
        ''' added in source order. A Nothing source entry makes ConvertItem return Nothing, and that
        ''' value is what gets added.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As CTrackInfoCollection

            Dim dest As New CTrackInfoCollection()
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
            For Each item In sourceList

                dest.Add(ConvertItem(item, Nothing, IsMonochrome))

            Next

            Return dest


        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: with start index 0,
        ''' destination flags at indices 1 and 2 are Appended and Modified, and the source flags are
        ''' Modified, Appended, Appended. The first two source items fill indices 1 and 2, the third
        ''' is ignored, and the result is 2. destList is never reassigned, only its items are
        ''' changed.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, _
                                              intStartIndex As Integer, IsMonochrome As Boolean) As Integer
            Dim i As Integer

            ' Holds the destination indices to write into. It stays Nothing when none qualify,
            ' which is why the second pass is guarded by idxParamCnt > 0.
            Dim idxParams() As Integer = Nothing
            Dim idxParamCnt As Integer = 0

            ' Serves as both the next slot in idxParams to fill and the count returned to the
            ' caller.
            Dim sdx As Integer = 0

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo

            With destList
                ' Nothing is written unless intStartIndex is at or below the last index. A start
                ' index beyond it returns 0.
                If (intStartIndex <= .Count - 1) Then
                    'Move±Ûin‚ÌíœAÒW•Ï‚Ìƒf[ƒ^Ý’è‚ª‘¶Ý‚·‚éê‡‚ÍA‘¥êæƒf[ƒ^‚Ö‚ÌÝ’è‚ðs‚¤
                    '‘¥êæ‚Ì“o˜^APŽÒ‚Ì‡‚É‚Ý‚Ä‚¢‚­
                    For i = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination entries become targets. Entries
                        ' with any other flag are skipped and keep their data.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve with upper bound idxParamCnt grows the array by
                                ' exactly one element, copying it on each match.
                                ReDim Preserve idxParams(idxParamCnt)
                                idxParams(idxParamCnt) = i
                                idxParamCnt += 1
                            Case Else
                                Continue For
                        End Select
                    Next i
                    'ƒf[ƒ^Žæ“¾æƒf[ƒ^“o˜^ó‘Ô‚Ì’Ç‰Áie.g.AŽÒŒËO—Íj
                    '@2008‹@Åvp‚Ö‚ÌŽÒŒËO—Í
                    If idxParamCnt > 0 Then
                        ' Each source entry with an Added, Unchanged or Modified flag takes the
                        ' next collected slot, until the slots run out.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Stops as soon as every collected slot has been filled, so
                                    ' extra qualifying source entries are dropped.
                                    If sdx >= idxParamCnt Then Exit For
                                    ' The return value is discarded because ConvertItem fills the
                                    ' passed destination object in place. This also overwrites
                                    ' that item's EditFlag with the value mapped from the source.
                                    ConvertItem(item, .Item(idxParams(sdx)), IsMonochrome)
                                    sdx += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Is 0 when the start index is past the end or when no destination entry is Appended
            ' or Modified.
            Return sdx

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. With a given dest it fills and returns that same
        ''' object, otherwise it returns a new one.
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, _
                                           IsMonochrome As Boolean) As CTrackInfo
            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then dest = New CTrackInfo()

            Dim i As Integer

            With dest
                ' Always builds a new setting object, so any TrackSetting already on dest is
                ' replaced rather than updated. source.TrackSetting is dereferenced inside, so it
                ' must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, the dest's existing TrackCounter is left
                ' untouched, which matters when MoveCollection reuses an item.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is recreated and refilled by index, so old counter
                        ' entries on a reused dest are discarded. Each source list must be
                        ' non-null.
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters use their own collection type and converter, copying a
                        ' size code instead of a counter type.
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned,
                ' because the two versions use different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        '‚±‚±‚©‚ç
        Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                                   IsMonochrome As Boolean) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a new object created here is also written back to the caller's
            ' variable. The nested objects such as TotalPrint and FunctionLimit are written
            ' through With and must already exist on dest.
            If (dest Is Nothing) Then dest = New CTrackSetting()
            With dest
                'TrackInfo
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'セッティング
                With .TotalPrint
                    ' Only the limit fields are copied for the total, since the total has no
                    ' print-permission flag to carry over.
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

                'BoxNumberLimit -> 5.0.1
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' In colour mode, copy and print limits follow the two print permissions. Colour
                ' allowed gives "All" whether or not black-and-white is allowed. Colour denied
                ' with black-and-white allowed gives "BlackOnly", and both denied gives "Off".
                ' Example: ColorPrint.IsPrint False and BwPrint.IsPrint True sets all three to
                ' "BlackOnly".
                With .FunctionLimit
                    If Not IsMonochrome Then

                        If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf (source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Scan and fax follow the colour-send permission alone, falling back to
                        ' "BlackOnly" rather than "Off".
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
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

                ' Both custom patterns are always disabled, because no source field is read for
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
        ''' Copies the type and count unchanged. source must be non-null, and a Nothing dest is
        ''' replaced by a new object that is also handed back through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter _
                                                 ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then dest = New CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but the two copied fields are the size code
        ''' and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter _
                                                 ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then dest = New CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
