' Converts V345 user-auth track records into V60 track records, either by building a new V60
' collection or by overwriting chosen entries of an existing one. CreateCollection and
' MoveCollection pass each source item to ConvertItem. ConvertItem fills one V60 track, handing
' the setting block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down from both entry points and changes only
' how function limits are derived in ConvertTrackSetting. The class keeps no state of its own, but
' MoveCollection changes entries inside the caller's destination collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V345toV60.Common.CCommon
Namespace V345toV60.UserAuth

    ''' <summary>
    ''' AC³‚Ìí•Ê—p’Êí“¯Šï
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC³‚Ìí•Ê—p’Êí“¯ŠïƒCƒ“ƒXƒ^ƒ“ƒXì¬
        ''' </summary>
        ''' <param name="sourceList">“¯ŠïŒ³í•ÊCollection</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌTrackCollection</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As  _
        DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
        As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

            ' Each source item gets a brand-new V60 object because ConvertItem is given Nothing as
            ' dest, and the result keeps the source order.
            Dim trackCollection As New  _
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

            '“¯Šï—p“Á’êƒL[Collection/GROUPCollection‚ğ‡ŒvƒJƒEƒ“ƒg•ª—pˆÓ
            ' INIT•t‚«‚ÅƒCƒ“ƒXƒ^ƒ“ƒXì¬
            For Each trackItem As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In sourceList

                ' ConvertItem returns Nothing for a Nothing source item, so such an item adds a
                ' Nothing entry here rather than being skipped.
                trackCollection.Add(ConvertItem(trackItem, Nothing, IsMonochrome))
            Next

            Return trackCollection

        End Function

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC³‚Ìí•Ê—p’Êí“¯ŠïAperation=MOVE
        ''' ˆÚ–°æ‚Ì”Ô†‚Í—^X‚ÌˆÓE
        ''' </summary>
        ''' <param name="sourceList">“¯ŠïŒ³í•ÊCollection</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌTrackCollection</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As  _
        DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As _
         DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) _
         As Integer

            Dim edit_Index As Integer
            Dim EditArrayIndex As Integer = 0
            ' Holds the destination indices of Appended or Registered entries at or after
            ' intStartIndex, in ascending order; it stays Nothing when no entry matches.
            Dim EdtFlgArray() As Integer = Nothing
            ' Number of source items converted so far; it is also the index of the next free slot
            ' in EdtFlgArray and the return value.
            Dim cnt As Integer = 0

            ' This variable refers to the same collection object as destList, so every entry
            ' converted below is changed in the caller's collection.
            Dim trackCollection As _
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection = destList

            ' Nothing is converted unless at least one destination entry lies at or after
            ' intStartIndex; if intStartIndex is beyond the last index, the method returns 0
            ' and destList is unchanged.
            If intStartIndex < trackCollection.Count Then
                ' Example: destList has 5 entries, intStartIndex is 2, and only entries 2 and 4
                ' are Appended or Registered; the scan leaves EdtFlgArray = {2, 4} and
                ' EditArrayIndex = 2.
                For edit_Index = intStartIndex To trackCollection.Count - 1
                    Select Case trackCollection(edit_Index).EditFlag
                        Case _
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Preserve keeps the indices already recorded while the array grows by
                            ' one element for each match.
                            ReDim Preserve EdtFlgArray(EditArrayIndex)
                            EdtFlgArray(EditArrayIndex) = edit_Index
                            EditArrayIndex += 1
                    End Select
                Next

                ' When no destination slot matched, the source list is never read and the method
                ' returns 0.
                If EditArrayIndex > 0 Then
                    For Each trackItem As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In sourceList

                        ' Source items are paired with the recorded slots in source order. Deleted
                        ' items take a slot just as Registered and Appended ones do, and items
                        ' with any other flag are skipped without using a slot.
                        Select Case trackItem.EditFlag

                            Case _
                                DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' Flagged source items left over once the recorded indices are
                                ' used are not moved. The destination entry is passed in, so
                                ' ConvertItem overwrites it instead of creating a new one.
                                If cnt >= EditArrayIndex Then Exit For
                                ' Example with slots {2, 4} and source flags Registered, other,
                                ' Deleted, Appended: the first item fills entry 2, the third fills
                                ' entry 4, the fourth is not moved, and the method returns 2.
                                ConvertItem(trackItem, trackCollection(EdtFlgArray(cnt)), IsMonochrome)
                                cnt += 1
                        End Select

                    Next
                End If
            End If

            ' Result is the number of destination entries overwritten, from 0 up to the number of
            ' matching slots.
            Return cnt '–ß‚è’l

        End Function

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC³‚Ìí•Ê—p’Êí“¯ŠïƒCƒ“ƒXƒ^ƒ“ƒXì¬
        ''' </summary>
        ''' <param name="source">“¯ŠïŒ³í•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌTrack</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function ConvertItem(ByVal source As  _
        DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) _
         As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo

            ' A single counter is reused by all five list loops below, and each loop resets it.
            Dim index As Integer

            ' A Nothing source produces Nothing, and a dest passed in is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied, the existing object is filled in place and returned, which is
            ' how MoveCollection updates its destination entries.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
            End If

            With dest
                '•K{€–Ú
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' With no source counter, the destination's TrackCounter is left as it was, which
                ' for a reused entry means its previous counter stays.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter 'TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each counter list is created empty and then filled in source order with
                        ' new V60 objects, so no entries from a previous counter carry over.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter and carry a size code in
                        ' place of a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                'í•Ê—p’Êí“¯ŠïêŒ‹Ê
                .EditFlag = GetEditFlag(source.EditFlag)
                ' The edit flag set just above goes through GetEditFlag because the V345 and V60
                ' edit flags are separate enum types. The counter-clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC³‚Ìí•Ê—p’Êí“¯ŠïƒCƒ“ƒXƒ^ƒ“ƒXì¬
        ''' </summary>
        ''' <param name="source">“¯ŠïŒ³í•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <param name="dest">“¯Šïæí•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌTrackSetting</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As  _
        DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
         As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting

            ' When dest is supplied, its fields are overwritten in place and the same object is
            ' returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest 'TrackSetting

                '•K{€–Úit–¼Ì‚ÍV40ˆÈ~"–¢"İ’è’ÇˆÕIj
                .TrackID = source.TrackID
                ' Scalar fields are copied one to one. The nested limit objects below are written
                ' into rather than created here, so dest must already hold them.
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                '’Êí“¯ŠïêŒ‹Ê ”õl
                .TrackInfo = source.TrackInfo

                'íƒp§Œä
                .EnableTrackPassword = source.EnableTrackPassword '“K“–
                ' Password settings are copied unchanged, with no transformation.
                .TrackPassword = source.TrackPassword '“K“–

                'Šeín”§ŒÀ•ƒp‚Ì ‚I’t
                .TotalPrint.Limit = source.TotalPrint.Limit
                ' Only the limit value and its on/off switch of the total print limit are carried
                ' over.
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

                '•K{€–Ú'V40,35,34 Šeíİ’èW–Ú
                'BW
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                ' Black-and-white and color print limits keep all three fields. Their IsPrint
                ' flags are also read again below to derive the function limits.
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                'Color
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit
                'ColorSend
                .ColorSend.IsSend = source.ColorSend.IsSend

                '“K“–
                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                ' All four box-number limit fields are copied, including both the IsLimitOn/Limit
                ' pair and the LimitOn/LimitValue pair.
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue

                '‹@”\§ŒÀ‚ğƒJƒ‰[/ƒ‚ƒmƒNƒ\–¾‘i‚«•ÊŒƒCƒ‡‰¼j‚â‚Á‚±•ÊŒŠªB•ÖŠ‚Å‹Lq‚·‚é
                With .FunctionLimit

                    ' Copy, scan and print limits are derived from the two print permissions
                    ' rather than copied, because the V60 limits are strings.
                    If Not IsMonochrome Then

                        ' The color permission alone gives "All", whether or not black-and-white
                        ' is allowed. For example, ColorPrint.IsPrint True with BwPrint.IsPrint
                        ' False still yields "All". Only black-and-white gives "BlackOnly", and
                        ' neither gives "Off".
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' In color mode, fax send and print send follow only ColorSend.IsSend.
                        ' Send is never set to "Off" here, so it is either "All" or "BlackOnly".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else

                        ' In monochrome mode, copy, print and print send are always "All",
                        ' whatever the source print flags say.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        ' In monochrome mode, scan follows the color-send flag instead of the
                        ' print flags, together with fax send.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If

                End With

                '“ˆê”z‰Î—I‹OƒLƒƒƒ‰ƒŒƒg—pİ’èoé‚È‚µ@‚í‚ê
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC“— ”—p’Êí“¯ŠïƒCƒ“ƒXƒ^ƒ“ƒXì¬
        ''' </summary>
        ''' <param name="source">“¯ŠïŒ³í•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <param name="dest">“¯Šïæí•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌTrackCounter</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As  _
        DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) _
         As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                ' Counter type and count are copied as is, so a supplied dest keeps nothing from
                ' its previous values.
                .CounterType = source.CounterType
                .Count = source.Count

            End With


            Return dest

        End Function

        ''' <summary>
        ''' V30ˆÈ~‚ÌAC“— ”—pƒTƒCƒY•Êƒ‚ƒjƒ^•ª—pŒƒCƒ“ƒXƒ^ƒ“ƒXì¬
        ''' </summary>
        ''' <param name="source">“¯ŠïŒ³í•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <param name="dest">“¯Šïæí•ÊƒCƒ“ƒXƒ^ƒ“ƒX</param>
        ''' <returns>factory–ß‚è’lŒö‚¯‚ÌV60‚ÌCSizeCounterInfo</returns>
        ''' <remarks>V345 to V60</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As _
         DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) _
          As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter


            If dest Is Nothing Then
                dest = New  _
                DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                ' Size code and count are copied as is, and these are the only fields this method
                ' sets.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function


    End Class
End Namespace
