' Converts V71 track records, each a track setting with optional usage counters, into V345
' records. CreateCollection builds a fresh V345 collection, while MoveCollection writes converted
' items over selected slots of an existing one, and both go through ConvertItem. ConvertItem hands
' the setting to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter,
' then maps the edit flag through CCommon.GetEditFlag. ConvertTrackSetting turns the V71 string
' function modes into the V345 print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.Common
Imports V71DeVice = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports V345Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device

Namespace V71toV345.UserAuth
''' <summary>
''' Holds only shared conversion functions that keep no state between calls.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Method to create a new CTrackInfoCollection instance.
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection( _
   ByVal sourceList As V71DeVice.UserAuth.CTrackInfoCollection) _
    As V345Device.UserAuth.CTrackInfoCollection

        ' Items are converted in source order, one V345 item per V71 item. A Nothing entry is
        ' passed to ConvertItem, which returns Nothing for it. An empty source yields an empty
        ' collection.
        Dim m_TrackInfoList As V345Device.UserAuth.CTrackInfoCollection = New V345Device.UserAuth.CTrackInfoCollection

        For Each source As V71DeVice.UserAuth.CTrackInfo In sourceList
            m_TrackInfoList.Add(ConvertItem(source))
        Next

        Return m_TrackInfoList

    End Function

    ''' <summary>
    ''' Method to copy a CTrackInfoCollection instance.
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="intStartIndex">Specify the first CTrackInfo index of the destList, that is the Unknown EditFlag CTrackInfo item.
    ''' if there is not Unknown item in the destList, please specify the next of the last index of the destList.</param>
    ''' <returns>Returnds the next index of intStartIndex</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
        ByVal sourceList As V71DeVice.UserAuth.CTrackInfoCollection _
        , ByRef destList As V345Device.UserAuth.CTrackInfoCollection _
        , ByVal intStartIndex As Integer _
        ) As Integer

        Dim i As Integer
        Dim intUnknownCount As Integer
        ' Indexes of the destination slots that may be overwritten, collected in ascending order.
        Dim intUnknownIndexes() As Integer = Nothing
        intUnknownCount = 0
        Dim intSrcIndex As Integer = 0

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < destList.Count Then
            ' Scans from intStartIndex to the end and records every slot whose V345 flag is
            ' Appended or Registered. Items before intStartIndex and items with other flags are
            ' never touched.
            For i = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                        'Edit flag of the destItem is UnKnown, so this item is not filled.
                    Case V345Device.Common.CEnumDefine.EEditFlag.Appended, V345Device.Common.CEnumDefine.EEditFlag.Registered
                        ReDim Preserve intUnknownIndexes(intUnknownCount)
                        intUnknownIndexes(intUnknownCount) = i
                        intUnknownCount = intUnknownCount + 1
                End Select
            Next i

            If intUnknownCount > 0 Then
                ' Source items are matched to the recorded slots by position, not by track ID. For
                ' example, with slots at indexes 2 and 4 and three source items flagged
                ' Registered, the first goes into 2, the second into 4, and the third hits Exit
                ' For.
                For Each source As V71DeVice.UserAuth.CTrackInfo In sourceList
                    Select Case source.EditFlag
                        ' Only source items flagged None, Edit or Delete are written; Add items
                        ' are skipped and take no slot. Each written item takes its own free slot,
                        ' and such items beyond the slots are not written.
                        Case V71DeVice.Common.CEnumDefine.EEditFlag.Registered, V71DeVice.Common.CEnumDefine.EEditFlag.Modified, V71DeVice.Common.CEnumDefine.EEditFlag.Deleted
                            If intSrcIndex >= intUnknownCount Then Exit For
                            ' ConvertItem fills the existing V345 item in place. Its track setting
                            ' and counter lists are replaced, and its edit flag becomes the
                            ' converted source flag.
                            ConvertItem(source, destList.Item(intUnknownIndexes(intSrcIndex)))
                            intSrcIndex = intSrcIndex + 1
                    End Select
                Next
            End If
        End If

        ' Returns the number of source items written, from 0 up to the slot count, rather than an
        ' index into destList. For the example above it is 2.
        Return intSrcIndex

    End Function

    ''' <summary>
    ''' Method to Convert a CTrackInfo instance from V71 to S345.
    ''' </summary>
    ''' <param name="source">CTrackInfo(V71)</param>
    ''' <param name="dest">CTrackInfo(V345): default = Nothing</param>
    ''' <returns>CTrackInfo(V345)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
        ByVal source As V71DeVice.UserAuth.CTrackInfo _
        , Optional ByVal dest As V345Device.UserAuth.CTrackInfo = Nothing _
        ) As V345Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing back, and any dest passed in is left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V345Device.UserAuth.CTrackInfo
        End If

        With dest
            ' The track setting is always rebuilt as a new object, because Nothing is passed as
            ' its dest. A setting already on dest is therefore replaced, not updated.
            .TrackSetting = UserAuth.CTrack.ConvertTrackSetting( _
                source.TrackSetting _
                , Nothing _
                )

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            ' Otherwise a new counter object with five new lists replaces it.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New V345Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    'TotalCountList
                    .TotalCounterList = New V345Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is converted element by element in source order. The
                    ' source lists must be non-Nothing, and an empty list gives an empty V345
                    ' list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                        UserAuth.CTrack.ConvertTypeCounter( _
                        source.TrackCounter.TotalCounterList(i) _
                        , Nothing _
                        ) _
                        )
                    Next i

                    'CopyCounterList
                    .CopyCounterList = New V345Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                        UserAuth.CTrack.ConvertTypeCounter( _
                        source.TrackCounter.CopyCounterList(i) _
                        , Nothing _
                        ) _
                        )
                    Next i

                    'PrintCounterList
                    .PrintCounterList = New V345Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                        UserAuth.CTrack.ConvertTypeCounter( _
                        source.TrackCounter.PrintCounterList(i) _
                        , Nothing _
                        ) _
                        )
                    Next i

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New V345Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                        UserAuth.CTrack.ConvertTypeCounter( _
                        source.TrackCounter.ScanFaxCounterList(i) _
                        , Nothing _
                        ) _
                        )
                    Next i

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New V345Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                        UserAuth.CTrack.ConvertSizeCounter( _
                        source.TrackCounter.TotalSizeCounterList(i) _
                        , Nothing _
                        ) _
                        )
                    Next i
                End With
            End If

            ' The slot's earlier flag is replaced by the mapped source flag. A V71 flag outside
            ' the seven mapped values becomes the V345 enum's zero value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Method to Convert a CTrackSetting instance from V71 to V345.
    ''' </summary>
    ''' <param name="source">CTrackSetting(V71)</param>
    ''' <param name="dest">CTrackSetting(V345)</param>
    ''' <returns>CTrackSetting(V345)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As V71DeVice.UserAuth.Parameter.CTrackSetting _
        , ByRef dest As V345Device.UserAuth.Parameter.CTrackSetting _
        ) As V345Device.UserAuth.Parameter.CTrackSetting

        ' Only the top-level dest is created here. Its nested objects, such as TotalPrint,
        ' BwPrint, ColorPrint, ColorSend and BoxNumberLimit, must already exist, and the source's
        ' nested objects must be non-Nothing.
        If dest Is Nothing Then
            dest = New V345Device.UserAuth.Parameter.CTrackSetting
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
                ' This IsPrint, like the color one below and ColorSend.IsSend, is overwritten by
                ' the mode checks further down.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'V34 only has one Limit Setting on Color Send.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '5.1 -> 3.4
            Dim i3 As Integer
' i3 is 1 when any of copy, print send or print is exactly "All", and in that case both color and
' black-and-white print are allowed. Equals is called on the literal, so a Nothing mode simply
' compares False instead of failing.
If "All".Equals(source.FunctionLimit.EnableCopy2) OrElse "All".Equals(source.FunctionLimit.EnablePrintSend2) OrElse "All".Equals(source.FunctionLimit.EnablePrint2) Then
	i3 = 1
Else
	i3 = 0
End If
if i3 <> 0 then
	dest.ColorPrint.IsPrint = true
	dest.BwPrint.IsPrint = true

Else
	Dim i4 As Integer
' Checked only when no print-related mode is "All". Any "BlackOnly" allows black-and-white only,
' and otherwise both are denied. For example, copy "BlackOnly" with print and print send "Off"
' gives color False and black-and-white True.
If "BlackOnly".Equals(source.FunctionLimit.EnableCopy2) OrElse "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) OrElse "BlackOnly".Equals(source.FunctionLimit.EnablePrint2) Then
	i4 = 1
Else
	i4 = 0
End If
if i4 <> 0 then
	dest.ColorPrint.IsPrint = false
	dest.BwPrint.IsPrint = true

Else
	dest.ColorPrint.IsPrint = false
	dest.BwPrint.IsPrint = false

End If

End If
Dim i5 As Integer
' Color send needs fax send or scan to be exactly "All"; "BlackOnly", "Off" or Nothing in both
' gives False. This differs from the public user rule in CAuthSetting, where any value other than
' "Off" enables sending.
If "All".Equals(source.FunctionLimit.EnableFaxSend2) OrElse "All".Equals(source.FunctionLimit.EnableScan2) Then
	i5 = 1
Else
	i5 = 0
End If
if i5 <> 0 then
	dest.ColorSend.IsSend = true

Else
	dest.ColorSend.IsSend = false

End If
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Method to Convert a CTypeCounter instance from V71 to V345.
    ''' </summary>
    ''' <param name="source">CTypeCounter(V71)</param>
    ''' <param name="dest">CTypeCounter(V345)</param>
    ''' <returns>CTypeCounter(V345)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As V71DeVice.UserAuth.Parameter.CTypeCounter _
        , ByRef dest As V345Device.UserAuth.Parameter.CTypeCounter _
        ) As V345Device.UserAuth.Parameter.CTypeCounter

        ' Copies the counter type and count into dest, creating dest when the argument is Nothing.
        ' Since dest is ByRef, the caller's variable then holds the new object.
        If dest Is Nothing Then
            dest = New V345Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Method to Convert a CSizeCounter instance from V71 to V345.
    ''' </summary>
    ''' <param name="source">CSizeCounter(V71)</param>
    ''' <param name="dest">CSizeCounter(V345)</param>
    ''' <returns>CSizeCounter(V345)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As V71DeVice.UserAuth.Parameter.CSizeCounter _
        , ByRef dest As V345Device.UserAuth.Parameter.CSizeCounter _
        ) As V345Device.UserAuth.Parameter.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter, for the paper size code and its count.
        If dest Is Nothing Then
            dest = New V345Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function

End Class
End Namespace
