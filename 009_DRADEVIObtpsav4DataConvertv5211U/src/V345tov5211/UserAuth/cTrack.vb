' Converts user-authentication track records from the DataObjectV345 model into the
' DataObjectV5211 model. CreateCollection builds a fresh destination list, while MoveCollection
' writes source records into reusable slots of an existing destination list, and both hand each
' record to ConvertItem. ConvertItem rebuilds the track setting through ConvertTrackSetting and
' the counter lists through ConvertTypeCounter and ConvertSizeCounter. It then maps the edit flag
' with GetEditFlag from the imported CCommon module. IsMonochrome travels unchanged down this
' path, and only ConvertTrackSetting reads it, to choose the function limit strings.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V345tov5211.Common.CCommon

Namespace V345tov5211.UserAuth
    ''' <summary>
    ''' Class to convert Track object from v3.4.5 to v5.2.1.1
    ''' </summary>
    Public Class CTrack
#Region "Track"

        ''' <summary>
        ''' Converts every source record, in enumeration order, into a new destination object, so
        ''' the result has as many entries as sourceList; a Nothing entry makes ConvertItem return
        ''' Nothing, and that Nothing is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Dim oDestReval As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            For Each oItem As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                oDestReval.Add(ConvertItem(oItem, Nothing, IsMonochrome))
            Next
            Return oDestReval
        End Function

        ''' <summary>
        ''' Move data from source collection to dest collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Same rules as the user move. Slots from intStartIndex onward flagged eDelete or
            ' eNormal are reused and filled in order by source records flagged eDelete, eNormal or
            ' eAdd. Returns the number of slots overwritten, and 0 when intStartIndex is past the
            ' last index.
            Dim i, c As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order; it stays
            ' Nothing when none qualify, which is why it is read only under c > 0.
            Dim intListIndex() As Integer = Nothing
            c = 0
            Dim intDestCount As Integer = 0
            With destList
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots whose edit flag is Deleted or Registered are collected; every
                        ' other flag reaches the empty Case Else branch and that slot is skipped
                        ' untouched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else : Continue For
                        End Select
                        ' Grows the index array by one per match, so after the loop it holds
                        ' exactly c entries.
                        ReDim Preserve intListIndex(c)
                        intListIndex(c) = i
                        c = c + 1
                    Next

                    If c > 0 Then
                        For Each oItem As DataObjectV345.Device.UserAuth.CTrackInfo In Sourcelist
                            Select Case oItem.EditFlag
                                ' Source records with any flag other than Deleted, Registered or
                                ' Appended are passed over and use up no slot.
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Once every collected slot is filled, the remaining source
                                    ' records are ignored, so the return value can never exceed c.
                                    If intDestCount >= c Then Exit For
                                    ' Writes into the existing slot object in place. Example: with
                                    ' intStartIndex 1 and dest flags Registered, another flag,
                                    ' Deleted, Registered at indexes 1 to 4, the slots are 1, 3
                                    ' and 4; source flags Appended, Deleted, Registered, Appended
                                    ' fill those three slots with the first three records, the
                                    ' fourth triggers Exit For, and 3 is returned.
                                    Call ConvertItem(oItem, .Item(intListIndex(intDestCount)), IsMonochrome)
                                    intDestCount = intDestCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intDestCount
        End Function

        ''' <summary>
        ''' Convert items
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.CTrackInfo()</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.CTrackInfo()</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.CTrackInfo()</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                          ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves any passed dest unchanged.
            If source Is Nothing Then Return Nothing
            ' When no slot is supplied, a new object is built; otherwise the caller's object is
            ' modified and also returned.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CTrackInfo
            Dim i As Integer
            With dest
                ' The track setting is always replaced by a freshly built object, because Nothing
                ' goes in as its dest, so any setting object already on a reused slot is
                ' discarded.
                .TrackSetting = ConvertTrackSetting(Source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination's TrackCounter is not touched
                ' and keeps whatever a reused slot already held.
                If Not Source.TrackCounter Is Nothing Then
                    ' A new counter object is built each time, so counts from a reused slot never
                    ' merge with the source's.
                    .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = Source.TrackCounter.TrackID
                        .TrackType = Source.TrackCounter.TrackType
                        i = 0
                        'Convert TotalCounterList
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt entry by entry in source order; an empty source
                        ' list gives an empty destination list, not Nothing.
                        For i = 0 To Source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(Source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'Convert CopyCounterList
                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To Source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(Source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'Convert PrintCounterList
                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To Source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(Source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'Convert ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To Source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(Source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'Convert TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count instead of CounterType and Count.
                        For i = 0 To Source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(Source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' The slot's previous flag is replaced by the source record's flag mapped through
                ' GetEditFlag.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

#End Region

#Region "TrackSetting"
        ''' <summary>
        ''' Convert TrackSetting object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CTrackSetting()</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
                                   ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                   ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a Nothing variable receives the new object in
            ' that variable as well as in the return value; ConvertItem passes a literal Nothing
            ' and uses only the return value.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            ' source must not be Nothing. The nested ColorSend, BoxNumberLimit, FunctionLimit and
            ' pattern objects of dest are written through, not created, so dest must already hold
            ' them.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' On a colour device, the copy, scan and print strings all come from the
                    ' source's colour and black-and-white print permissions taken together.
                    If Not IsMonochrome Then
                        ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True takes the
                        ' second branch and sets copy, scan and print to BlackOnly; both False
                        ' reach the Else branch and set all three to Off.
                        If source.ColorPrint.IsPrint AndAlso _
                           source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso _
                                source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso _
                               Not source.BwPrint.IsPrint Then
                            ' Colour printing allowed without black-and-white printing is mapped
                            ' the same as both allowed, to All.
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send on a colour device is never Off: it is All when colour sending
                        ' is allowed and BlackOnly otherwise.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy and print are always All, and the source
                        ' print flags are not read at all.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"

                        ' Scan follows the same colour send flag as fax send here, instead of the
                        ' print flags used on the colour path.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' Both custom patterns are disabled for every converted track, and no pattern
                    ' data is read from the source.
                    .IsEnable = False
                End With

                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function
#End Region

#Region "TrackCounter"

        ''' <summary>
        ''' Convert TypeCounter object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CTypeCounter</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Copies only CounterType and Count. A supplied dest is overwritten in place and
            ' returned, and a Nothing dest is replaced by a new object.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CSizeCounter</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
