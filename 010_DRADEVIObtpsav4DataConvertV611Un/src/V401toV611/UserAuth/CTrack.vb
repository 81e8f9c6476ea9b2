' Converts track records from the V401 data objects into the V611 data objects. CreateCollection
' builds a new V611 collection. MoveCollection instead overwrites selected entries of an existing
' V611 collection. Both send each source item through ConvertItem, which passes the settings part
' to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Every
' member is Shared, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V401toV611.Common

Namespace V401toV611.UserAuth
Public Class CTrack

#Region "Public Function"

    ''' <summary>
    ''' CTrackInfoCollectionのコレクションオブジェクトを生成します。
    ''' </summary>
    ''' <param name="sourceList">元のリストオブジェクト</param>
    ''' <returns>変換されたCTrackInfoコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV611.Device.UserAuth.CTrackInfoCollection
        ' The result starts empty, so an empty sourceList gives an empty collection. Passing
        ' Nothing as dest makes ConvertItem create a new V611 object for every item. A Nothing
        ' item makes ConvertItem return Nothing, and that value is handed to Add.
        Dim result As New DataObjectV611.Device.UserAuth.CTrackInfoCollection
        For Each source As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
            result.Add(ConvertItem(source, Nothing))
        Next
        Return result
    End Function

#End Region

#Region "Public MoveCollection"

    ''' <summary>
    ''' Pairs qualifying source items with existing destList entries and overwrites those entries in
    ''' place, returning how many were overwritten. For example, with intStartIndex 1 and entries 1
    ''' and 3 flagged Modified, iArrayIndex becomes {1, 3}. If sourceList then has three Appended,
    ''' Registered or Modified items, the first two are written into entries 1 and 3, the third is
    ''' dropped, and 2 is returned.
    ''' </summary>
    Public Overloads Shared Function MoveCollection( _
                                    ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                                    ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal intStartIndex As Integer) As Integer
        Dim ii As Integer
        Dim iisize As Integer
        ' Holds the destList positions that may be overwritten, in ascending order; iisize is its
        ' current length.
        Dim iArrayIndex As Integer()
        iArrayIndex = Nothing
        iisize = 0
        ' Serves as the next slot to fill and, at the end, as the count returned to the caller.
        Dim iTmpIndex As Integer = 0
        With destList
        ' Nothing is filled unless intStartIndex is at or below the last index of destList. Otherwise
        ' the function returns 0 and destList is unchanged.
        If intStartIndex <= (.Count - 1) Then
            For ii = intStartIndex To .Count - 1
                Select Case .Item(ii).EditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' ReDim Preserve to upper bound iisize grows the array by one element
                        ' while keeping the positions already collected.
                        ReDim Preserve iArrayIndex(iisize)
                        iArrayIndex(iisize) = ii
                        iisize = iisize + 1
                End Select
            Next ii
            ' When no destination entry qualifies, sourceList is never read and 0 is returned.
            If iisize > 0 Then
                For Each source As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                    Select Case source.EditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                     DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Each qualifying source item takes the next collected slot in order,
                        ' until the slots run out.
                        If iTmpIndex >= iisize Then Exit For
                        ' The converted fields are written onto the entry at the collected
                        ' position, and the return value is not used. Source items are consumed in
                        ' collection order.
                        ConvertItem(source, destList(iArrayIndex(iTmpIndex)))
                        iTmpIndex = iTmpIndex + 1
                    ' Source items with any other flag are skipped and use up no slot.
                    Case Else
                End Select
            Next
        End If
    End If
        End With
        Return iTmpIndex
    End Function

#End Region

#Region "Private Function"

    ' 変換処理
    ''' <summary>
    ''' CTrackInfoのコンバートを実行します。
    ''' </summary>
    ''' <param name="source">変換元となるCTrackInfoオブジェクト</param>
    ''' <param name="dest">変換先のCTrackInfoオブジェクト</param>
    ''' <returns>コンバートした新しいCTrackInfoオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo) _
                                       As DataObjectV611.Device.UserAuth.CTrackInfo
        ' One loop counter serves all five counter lists in turn.
        Dim i As Integer

        ' A Nothing source returns Nothing and leaves any given dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A supplied dest is filled in place, which is what MoveCollection relies on to overwrite
        ' existing entries.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' TrackSetting is always replaced by a newly built object, because Nothing is passed
            ' even when dest already has one. source.TrackSetting must be set, since its members
            ' are read directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
            ' had.
            If Not source.TrackCounter Is Nothing Then
                ' A fresh counter object is built, and each of its five lists is rebuilt from
                ' scratch in source order. This keeps each list the same length as its source
                ' list, so nothing from an earlier dest survives.
                .TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' An empty source list skips the loop and leaves a new, empty collection.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), _
                         Nothing))
                    Next
                    .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), _
                         Nothing))
                    Next
                    .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), _
                         Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), _
                         Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), _
                         Nothing))
                    Next
                End With
            End If
            ' The edit flag is mapped between the two enum sets through CCommon.GetEditFlag rather
            ' than assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' CTrackSettingオブジェクトのコンバートを実行する
    ''' </summary>
    ''' <param name="source">元のCTrackSettingオブジェクト</param>
    ''' <param name="dest">変換先のオブジェクト</param>
    ''' <returns>変換後の新しいCTrackSettingオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller's Nothing variable receives the new object. ConvertItem
        ' passes a literal Nothing, so only the return value matters there.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' TotalPrint and the other nested settings are read from dest, not created here, so
            ' they must already exist on the V611 object.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' 追跡機能個別制限対応
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' 追跡機能個別制限対応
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
                ' Derives the copy, print-send and print limits from the two print flags. Color
                ' allowed gives "All" whatever the black-and-white flag is. Black-and-white only
                ' gives "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint
                ' False with BwPrint.IsPrint True sets all three to "BlackOnly".
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                ' Fax send and scan are never set to "Off". They get "All" when color send is
                ' allowed and "BlackOnly" otherwise.
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With
            ' 不足している場合に追加
            With .CopyCustomPattern
                ' The custom patterns have no V401 counterpart, so they are always written as
                ' disabled.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' CTypeCounterオブジェクトのコンバートを実行します。
    ''' </summary>
    ''' <param name="source">元のCTypeCounterオブジェクト</param>
    ''' <param name="dest">変換後のオブジェクト</param>
    ''' <returns>変換後の新しいCTypeCounterオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) _
                                                   As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        ' Follows the same ByRef pattern as ConvertTrackSetting. ConvertItem always passes
        ' Nothing, so each counter entry becomes a new object.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' The source entry must not be Nothing, because its members are read without a check.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounterオブジェクトのコンバートを実行します。
    ''' </summary>
    ''' <param name="source">元のCSizeCounterオブジェクト</param>
    ''' <param name="dest">変換後のCSizeCounterオブジェクト</param>
    ''' <returns>変換後の新しいCSizeCounterオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) _
                                               As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        ' Creates a new size counter when none is given, otherwise overwrites the given one.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' The size code and count are copied unchanged, and the source entry must not be
            ' Nothing.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region
End Class
End Namespace
