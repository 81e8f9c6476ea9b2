' Converts track (accounting) records from the V401 device data model to the V74 model.
' CreateCollection builds a new V74 collection holding one converted entry per source entry.
' MoveCollection instead writes converted source entries over selected entries already in a V74
' collection. Both go through ConvertItem, which hands the nested setting and counters to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. All members are Shared and keep no state between calls.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports CommonV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports CommonV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V401toV74.Common
Namespace V401toV74.UserAuth
    ''' <summary>
    ''' Has no fields, so each call reads and changes only the objects passed to it.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' destListを新規作成し、作成したdestListにsourceListを全てコンバートし返します。
        ''' </summary>
        ''' <param name="sourceList">コンバート前コレクション</param>
        ''' <returns>コンバート後コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V401.UserAuth.CTrackInfoCollection) As V74.UserAuth.CTrackInfoCollection
            ' ConvertItem receives Nothing as dest, so every destination entry is a new object, in
            ' source order. A Nothing source entry makes ConvertItem return Nothing, and that
            ' Nothing is what gets added.
            Dim destList As New V74.UserAuth.CTrackInfoCollection
            For Each trackInfo As V401.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(trackInfo, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' sourceListの内容をdestListへコンバートします。
        ''' </summary>
        ''' <param name="sourceList">コンバート前コレクション</param>
        ''' <param name="destList">コンバート後コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コンバート結果</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V401.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V74.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            ' Despite its name, this array holds destination indexes, not flags. It grows by one
            ' element per match through ReDim Preserve and stays unallocated when nothing matches.
            Dim blnFlag As Integer()
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intIndex As Integer = 0
            ' d refers to the same collection as destList. Matching entries are overwritten in
            ' place, and destList itself is never reassigned.
            Dim d As V74.UserAuth.CTrackInfoCollection = destList
            ' Nothing is filled and 0 is returned unless intStartIndex is at most the last index.
            ' With 5 entries, a start index of 3 scans entries 3 and 4, and a start index of 4
            ' scans entry 4.
            If intStartIndex <= d.Count - 1 Then
                ' Only destination entries flagged Appended or Registered become slots. Modified
                ' destination entries are skipped here, although Modified source entries are
                ' accepted below.
                For i = intStartIndex To d.Count - 1
                    Select Case d(i).EditFlag
                        Case V74.Common.CEnumDefine.EEditFlag.Appended, V74.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve blnFlag(intCount)
                            blnFlag(intCount) = i
                            intCount += 1
                    End Select
                Next
                If 0 < intCount Then
                    Dim s As V401.UserAuth.CTrackInfoCollection = sourceList
                    For Each trackInfo As V401.UserAuth.CTrackInfo In s
                        Select Case trackInfo.EditFlag
                            Case _
                                V401.Common.CEnumDefine.EEditFlag.Appended, _
                                V401.Common.CEnumDefine.EEditFlag.Registered, _
                                V401.Common.CEnumDefine.EEditFlag.Modified
                                ' Source entries with the Add, Same or Edit flag fill the
                                ' collected destination slots in order. If there are more of them
                                ' than slots, the remaining ones are not written.
                                If intIndex >= intCount Then Exit For
                                ' Passing the existing destination object makes ConvertItem fill
                                ' it in place, so the entry keeps its position and identity in the
                                ' collection.
                                ConvertItem(trackInfo, d(blnFlag(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
            ' Returns the number of slots written. Example: the destination has 5 entries, the
            ' start index is 1, and entries 1 and 3 are Registered, so the slots are {1, 3}. If
            ' the source has three Modified entries, the first two are written to d(1) and d(3),
            ' and 2 is returned.
            Return intIndex
        End Function

        ''' <summary>
        ''' sourceをdestへコンバートします。destがNothingの場合、destは作成されます。
        ''' </summary>
        ''' <param name="source">コンバート前オブジェクト</param>
        ''' <param name="dest">コンバート後オブジェクト</param>
        ''' <returns>コンバート後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V401.UserAuth.CTrackInfo, _
                                           ByVal dest As V74.UserAuth.CTrackInfo _
                                           ) As V74.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing before any destination object is created or
            ' touched.
            If source Is Nothing Then : Return Nothing : End If
            If dest Is Nothing Then : dest = New V74.UserAuth.CTrackInfo : End If
            With dest
                ' A literal Nothing is passed, so a newly built setting object always replaces
                ' whatever TrackSetting dest already had.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, a reused dest keeps its previous TrackCounter
                ' unchanged. Otherwise the whole counter object is replaced.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V74.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' Each counter list starts from a new collection, so a reused dest never
                        ' accumulates old entries. Every list is copied index by index in source
                        ' order.
                        .TotalCounterList = New V74.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V74.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V74.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V74.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V74.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The two versions use different enum types, so the flag is translated by
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over as it is. It is written after the
                ' counters, but nothing here depends on that order.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' sourceをdestへコンバートします。destがNothingの場合、destは作成されます。
        ''' </summary>
        ''' <param name="source">コンバート前オブジェクト</param>
        ''' <param name="dest">コンバート後オブジェクト</param>
        ''' <returns>コンバート後オブジェクト</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V401.UserAuth.Parameter.CTrackSetting, ByRef dest As V74.UserAuth.Parameter.CTrackSetting) As V74.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly created object also reaches a caller's variable.
            ' ConvertItem always passes Nothing and uses only the return value.
            If dest Is Nothing Then : dest = New V74.UserAuth.Parameter.CTrackSetting : End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' These With blocks read and write members of nested objects, so both the source
                ' and the dest setting must already hold TotalPrint, BwPrint, ColorPrint,
                ' ColorSend and BoxNumberLimit.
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
                    ' The three V74 function limits come from the two V401 print permissions. If
                    ' colour printing is allowed, the result is "All" whatever the black-and-white
                    ' flag says. With colour off and black-and-white on, the result is
                    ' "BlackOnly". With both off, the result is "Off". For example,
                    ' ColorPrint.IsPrint = False and BwPrint.IsPrint = True gives "BlackOnly" for
                    ' copy, print-send and print.
                    If (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan depend only on the colour-send flag and become either
                    ' "All" or "BlackOnly", never "Off".
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' 新規追加
                .CopyCustomPattern.IsEnable = False
                ' The custom patterns are not read from the source. They are always set to
                ' disabled.
                .ScanCustomPattern.IsEnable = False
            End With
            Return dest
        End Function

        ''' <summary>
        ''' sourceをdestへコンバートします。destがNothingの場合、destは作成されます。
        ''' </summary>
        ''' <param name="source">コンバート前オブジェクト</param>
        ''' <param name="dest">コンバート後オブジェクト</param>
        ''' <returns>コンバート後オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V401.UserAuth.Parameter.CTypeCounter, ByRef dest As V74.UserAuth.Parameter.CTypeCounter) As V74.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count one to one. dest is created only when the caller
            ' passes Nothing.
            If dest Is Nothing Then : dest = New V74.UserAuth.Parameter.CTypeCounter : End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' sourceをdestへコンバートします。destがNothingの場合、destは作成されます。
        ''' </summary>
        ''' <param name="source">コンバート前オブジェクト</param>
        ''' <param name="dest">コンバート後オブジェクト</param>
        ''' <returns>コンバート後オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V401.UserAuth.Parameter.CSizeCounter, ByRef dest As V74.UserAuth.Parameter.CSizeCounter) As V74.UserAuth.Parameter.CSizeCounter
            ' Copies the paper size code and count one to one. As with the other converters, an
            ' existing dest object is filled in place.
            If dest Is Nothing Then : dest = New V74.UserAuth.Parameter.CSizeCounter : End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
