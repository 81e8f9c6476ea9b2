' Converts user-authentication track data from the V401 data objects into the V60 ones.
' CreateCollection builds a new V60 collection with one converted item per source item.
' MoveCollection instead overwrites items already in a V60 collection that are flagged Modified or
' Deleted. Both go through ConvertItem, which copies the track setting through ConvertTrackSetting
' and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. Each converter
' fills the dest it is given, or creates one when dest is Nothing, and returns it. The members
' keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V401toV60.Common

Namespace V401toV60.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so calls share no state and can be made in any order.
''' </summary>
Public Class CTrack

#Region "SimpleData"
    ''' <summary>
    ''' ТOtWXgɊi[f[^𓾂܂B
    ''' </summary>
    ''' <param name="sourceList">ϊCTrackAuthInfoXg</param>
    ''' <returns>ϊCTrackAuthInfoXg</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection _
    ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

        '2.0.0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

        Dim item As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

        For Each item In sourceList
            ' Passing Nothing as dest makes ConvertItem build a fresh V60 item, so the new list
            ' shares no item objects with any existing destination data. A Nothing entry in
            ' sourceList becomes a Nothing entry here, because ConvertItem returns Nothing for it.
            destList.Add(CTrack.ConvertItem(item, Nothing))
        Next
        ' The result has the same count and order as sourceList.
        Return destList
    End Function

    ''' <summary>
    ''' ͌ƃOCollectionwINɈړ
    ''' </summary>
    ''' <param name="sourceList">̃OCollection</param>
    ''' <param name="destList">ړ̃OCollection</param>
    ''' <param name="intStartIndex">ړ̃CfbNXl</param>
    ''' <returns>o^l</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer _
    ) As Integer

        Dim intIdx As Integer
        Dim intCnt As Integer
        ' intAddIndex collects the destination indices that may be overwritten, intArraySize is
        ' its length, and intCnt counts the slots actually filled.
        Dim intAddIndex() As Integer = Nothing
        Dim intArraySize As Integer = 0

        '\Ƃd
        intCnt = 0
        '۹׈ExceptionDZbg
        With destList
            'OX̓o^pA̓oĈꔭΌ
            If (intStartIndex <= (.Count - 1)) Then
                ' Runs only when intStartIndex is at or below the last index of destList, so a start
                ' past the end, or on an empty list returns 0 and changes nothing.
                For intIdx = intStartIndex To .Count - 1
                    '׸ނ^CmahLΌ
                    Select Case .Item(intIdx).EditFlag()
                        ' Only destination entries marked Modified or Deleted become slots.
                        ' Entries with any other flag are never touched by this function.
                        Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '̂݊i[Έ׸ނɓohCfbNX擾
                            ReDim Preserve intAddIndex(intArraySize)
                            intAddIndex(intArraySize) = intIdx
                            intArraySize = intArraySize + 1
                    End Select
                Next
                '\Ζꔭʂ^bN擾pb[v
                If (intArraySize > 0) Then
                    Dim item As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
                    For Each item In sourceList
                        '׸ނ^CmahLΌ
                        Select Case item.EditFlag
                            ' Source flags are tested against the V401 enumeration, while the slot
                            ' flags above use the V60 enumeration, which is a separate type.
                            Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Each qualifying source item overwrites the next collected slot
                                ' in order. Items flagged eNone, eNew or eUpdate left over once
                                ' the collected slots run out are not moved. Source items
                                ' with any other flag are skipped and use no slot. Example: slots
                                ' at 3 and 5 with sources flagged eNew, eDelete, eNone fill index
                                ' 3 from the first and index 5 from the third, and the function
                                ' returns 2.
                                If intCnt >= intArraySize Then Exit For
                                ' Because a dest is passed, ConvertItem updates the slot in place
                                ' and its return value is not needed. The slot's EditFlag becomes
                                ' the converted source flag, and its TrackSetting is replaced by a
                                ' new object. Its TrackCounter is kept if the source item has
                                ' none.
                                ConvertItem(item, .Item(intAddIndex(intCnt)))
                                intCnt = intCnt + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' The result is the number of slots overwritten, which is never more than the smaller of
        ' the slot count and the number of qualifying source items. For example, 2 slots and 3
        ' qualifying sources give 2.
        Return intCnt
    End Function

    ''' <summary>
    ''' ͌CTrackInfo̕ϊ܂B
    ''' </summary>
    ''' <param name="source">ϊCTrackInfo</param>
    ''' <returns>ϊCTrackInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo _
                                      ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any dest that was passed unchanged.
        If (source Is Nothing) Then
            Return Nothing
        End If
        ' When a dest is supplied, it is updated in place rather than replaced, which is what
        ' MoveCollection relies on to overwrite items inside its collection.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
        End If

        Dim idx As Integer
        With dest
            ' The setting is always built as a new object, so any setting object the dest held
            ' before is dropped rather than reused.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left as it was. A reused dest
            ' keeps its earlier counter, and a new dest keeps whatever its constructor set.
            If Not source.TrackCounter Is Nothing Then
                ' The whole counter is replaced, and each of its five lists below starts empty, so
                ' no entries from an earlier counter remain.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                Dim trackCounter As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter = .TrackCounter
                trackCounter.TrackID = source.TrackCounter.TrackID
                trackCounter.TrackType = source.TrackCounter.TrackType

                'g[^IL
                idx = 0
                trackCounter.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                With trackCounter.TotalCounterList
                    ' Entries are converted one by one in source order into new V60 counters. The
                    ' four type-counter lists and the size-counter list below follow the same
                    ' pattern.
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next
                End With

                'Rs[^IL
                trackCounter.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                With trackCounter.CopyCounterList
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next
                End With

                'vg^[LCX^oL
                trackCounter.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                With trackCounter.PrintCounterList
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next
                End With

                'g^[XLCX掿LX^oL
                trackCounter.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                With trackCounter.ScanFaxCounterList
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next
                End With

                'voL
                trackCounter.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                With trackCounter.TotalSizeCounterList
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With

            End If

            ' The flag is translated by CCommon.GetEditFlag rather than copied directly, because
            ' the V401 and V60 flag enumerations are different types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

    ''' <summary>
    ''' ͌GAgbNΐݒ̕ϊ܂B
    ''' </summary>
    ''' <param name="source">ϊGAgbNΐݒ</param>
    ''' <returns>ϊGAgbNΐݒ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller that passes a variable holding Nothing also gets the newly
        ' created object back in that variable.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'vL[
            With .TotalPrint
                ' Only Limit and IsLimitOn are carried over for the total-print limit.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'oL[
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'JL[
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'JX^EsSM
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'F{bNXL
            With .BoxNumberLimit
                ' All four box-number fields are copied unchanged. No value is derived from
                ' another field here.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '䓭@\L}
            'API2.0ǉ
            With .FunctionLimit
                ' Colour print permission alone is enough for "All". For example,
                ' ColorPrint.IsPrint True with BwPrint.IsPrint False gives "All", False with True
                ' gives "BlackOnly", and False with False gives "Off". Copy, print-send and print
                ' always get the same value.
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
                ' Scan and fax send depend only on ColorSend.IsSend and fall back to "BlackOnly",
                ' so they are never set to "Off".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            'ڍוRs[pfoC^(Ȃ̂Pȃf[^Őݒ)
            '(L=ȂłB
            'Parameter.CAuthCustomPattern.IsEnable L=Ȃ̓Rs[EXLpȂ̂ŋ󂯎AL=̃f[^Ȃΐؒf)
            With .CopyCustomPattern
                ' IsEnable is set to False whatever the source holds, because no source field is
                ' read for the custom patterns.
                .IsEnable = False
            End With
            'ڍוȏPfoC^(Ȃ̂Pȃf[^Őݒ)
            '(L=ȂłB
            'Parameter.CAuthCustomPattern.IsEnable L=ȂXLpȂ̂ŋ󂯎AL=̃f[^Ȃΐؒf)
            With .ScanCustomPattern
                ' Same as the copy pattern: the scan custom pattern is always disabled.
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>t@Cɍi[Ă^CvJE^i[ڂۑ܂
    ''' </summary>
    ''' <param name="source">^CvJE^i[ꗗm[h</param>
    ''' <returns>ۑ^CvJE^i[ꗗm[h</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Both the counter type and the count are copied unchanged.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ͌̃TCY^CvJE^[ڂňVJE^[ɕ𕜌܂
    ''' </summary>
    ''' <param name="source">TCY^CvJE^[ꗗm[h</param>
    ''' <returns>TCY^CvJE^[ꗗm[h</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' Both the size code and the count are copied unchanged.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
