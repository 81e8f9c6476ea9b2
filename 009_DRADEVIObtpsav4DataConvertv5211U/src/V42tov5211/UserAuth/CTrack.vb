' Converts user-authentication tracking records from the v42 data model into the v5211 model.
' CreateCollection builds a new destination list by passing each source record to ConvertItem with
' no target, while MoveCollection overwrites chosen records already in a destination list.
' ConvertItem copies the track setting through ConvertTrackSetting, rebuilds every counter list
' through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. ConvertTrackSetting turns the old colour and black-and-white permissions
' into per-function limit strings, with a separate rule set for monochrome devices. All methods
' are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V42tov5211.Common
Imports v42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V42tov5211.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' InfoTrackListのコレクションから変換後のコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="IsMonochrome">モノクロ機か否か</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As v5211.Device.UserAuth.CTrackInfoCollection
            ' The output keeps the source's enumeration order, and an empty source gives an empty
            ' collection.
            Dim destColl As New v5211.Device.UserAuth.CTrackInfoCollection()
            Dim sourceInfo As v42.Device.UserAuth.CTrackInfo
            For Each sourceInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a new record, and a
                ' Nothing source entry is added as a Nothing entry.
                destColl.Add(ConvertItem(sourceInfo, Nothing, IsMonochrome))
            Next

            Return destColl
        End Function

        ''' <summary>
        ''' CTrackInfoのコレクションを移し変える
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先コレクションの移し始めの位置</param>
        ''' <param name="IsMonochrome">モノクロ機か否か</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v42.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As v5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, _
                ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim targetInfo As v42.Device.UserAuth.CTrackInfo
            Dim listindex As Integer
            ' Holds the destination indexes that may be overwritten, grown one element at a time;
            ' indexCount is its length.
            Dim destIndex() As Integer = Nothing
            Dim indexCount As Integer = 0
            With destList
                ' Runs only when at least one destination entry exists from intStartIndex onward.
                ' Otherwise nothing is written and the function returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' The empty Modified and Registered branches fall through to recording the
                        ' index, while any other flag skips it. For example, with intStartIndex 2
                        ' and flags Registered, Deleted, Modified, Appended at indexes 2 to 5,
                        ' destIndex becomes {2, 4} and indexCount 2.
                        Select Case .Item(i).EditFlag
                            Case v5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case v5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For

                        End Select

                        ' ReDim Preserve reallocates the array and copies the earlier entries on
                        ' every qualifying index.
                        ReDim Preserve destIndex(indexCount)
                        destIndex(indexCount) = i
                        indexCount += 1
                    Next

                    If indexCount > 0 Then

                        listindex = 0

                        ' Source items flagged Add, Delete or Update are written into the recorded
                        ' slots in order. Once the slots are used up, the remaining such items are
                        ' skipped.
                        For Each targetInfo In sourceList
                            ' Source items with any other edit flag do not use up a slot.
                            Select Case targetInfo.EditFlag
                                Case v42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        v42.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                        v42.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Continuing the example, with three qualifying source items
                                    ' the first two go into indexes 2 and 4, the third ends the
                                    ' loop and the function returns 2.
                                    If listindex >= indexCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed; its
                                    ' EditFlag is also replaced by the mapped source flag.
                                    ConvertItem(targetInfo, .Item(destIndex(listindex)), IsMonochrome)

                                    listindex += 1
                            End Select

                        Next
                    End If
                End If

            End With

            ' The count of slots actually written, from 0 up to indexCount.
            Return listindex
        End Function

        ''' <summary>
        ''' CTrackInfoオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="IsMonochorme">モノクロ機か否か</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v42.Device.UserAuth.CTrackInfo, ByVal dest As v5211.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As v5211.Device.UserAuth.CTrackInfo
            ' A missing source leaves any given target untouched and yields Nothing.
            If source Is Nothing Then Return Nothing
            ' dest is ByVal, so a record created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then dest = New v5211.Device.UserAuth.CTrackInfo()
            Dim intCount As Integer
            With dest
                ' Nothing is passed as the target, so even a reused record gets a new TrackSetting
                ' object rather than having its old one updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
                ' With no source counter, the destination's TrackCounter is not assigned: a reused
                ' record keeps its old counter and a new one keeps its default.
                If source.TrackCounter IsNot Nothing Then
                    ' The counter and all five lists are created afresh, so counts from a reused
                    ' record never mix with converted ones.
                    .TrackCounter = New v5211.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intCount = 0
                        .TotalCounterList = New v5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is converted element by element in index order; every source
                        ' list is read through Count, so none of them may be Nothing.
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next

                        .CopyCounterList = New v5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next

                        .PrintCounterList = New v5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New v5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New v5211.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If

                ' The two models have separate edit-flag enums, so the value is translated by
                ' CCommon.GetEditFlag rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' TrackSettingオブジェクトを変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="IsMonochrome">モノクロ機か否か</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v42.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As v5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As v5211.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a setting created here is also written back to the caller's
            ' variable; source is read without a Nothing check.
            If dest Is Nothing Then dest = New v5211.Device.UserAuth.Parameter.CTrackSetting()

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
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
                    ' Colour device: copy, scan and print share one value taken from the two print
                    ' permissions.
                    If Not IsMonochrome Then
                        ' Both colour and black-and-white print allowed gives "All".
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            ' Neither print permission gives "Off".
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax sending is never "Off": it is "All" when colour sending is allowed,
                        ' otherwise "BlackOnly".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        ' Monochrome device: only the black-and-white print permission decides
                        ' copy and print, and the colour print flag is ignored.
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' On a monochrome device scan follows the colour send flag together with
                        ' fax send. For example, black-and-white print off and colour send on
                        ' gives copy and print "Off" but scan and fax "All".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Both custom patterns are always disabled; no source value is read for them.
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
        ''' TypeCounterオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v5211.Device.UserAuth.Parameter.CTypeCounter) As v5211.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef, so a counter created here is handed back through the argument as well
            ' as the return value; only the counter type and count are copied.
            If dest Is Nothing Then dest = New v5211.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' CSizeCounterオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v5211.Device.UserAuth.Parameter.CSizeCounter) As v5211.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and its count.
            If dest Is Nothing Then dest = New v5211.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
