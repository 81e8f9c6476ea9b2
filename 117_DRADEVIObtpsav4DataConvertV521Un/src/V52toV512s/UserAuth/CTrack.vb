' Copies user-authentication track records from one collection of track-info objects into another
' of the same type, and maps each record's edit flag through CCommon.GetEditFlag. CreateCollection
' builds a new list by passing each source item to ConvertItem with no target. MoveCollection
' instead overwrites chosen entries of an existing destination list in place. ConvertItem hands
' the track setting to ConvertTrackSetting and rebuilds every counter list with ConvertTypeCounter
' and ConvertSizeCounter. ConvertTrackSetting copies the settings and then recomputes the print
' and send permissions from the source's function-limit strings, replacing the values it has just
' copied.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV512s.UserAuth
Public Class CTrack


#Region "Public Method"

    ''' <summary>
    ''' Track_Infoインスタンス作成メソッド
    ''' </summary>
    ''' <param name="sourceList">基本変換元Collectionクラスインスタンス</param>
    ''' <returns>基本変換先Collectionクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection) As DataObjectV521.Device.UserAuth.CTrackInfoCollection

        ' A new list is always returned, so an empty source gives an empty list; a Nothing source
        ' list fails at the For Each.
        Dim destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection = New DataObjectV521.Device.UserAuth.CTrackInfoCollection

        For Each source As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing element, so that element adds a Nothing
            ' entry rather than being skipped.
            destList.Add(ConvertItem(source, Nothing))
        Next 'CTrackInfo

        Return destList

    End Function


    ''' <summary>
    ''' Track_Infoコレクション内容移行メソッド
    ''' </summary>
    ''' <param name="sourceList">基本変換元Collectionクラスインスタンス</param>
    ''' <param name="destList">機種依存変換元Collectionクラスインスタンス</param>
    ''' <returns>基本変換元Collectionクラスインスタンスコレクション数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        ) As Integer
        ' i scans destList, c counts the destination slots collected, and j counts the source
        ' items actually converted into them.
        Dim i As Integer
        Dim j As Integer
        Dim c As Integer
        Dim idx As Integer()
        c = 0
        j = 0
        With destList
            ' Runs only when intStartIndex is below Count, so nothing is refilled when the
            ' start is beyond the last index.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    ' First pass: record the indices, from intStartIndex on, of destination
                    ' entries flagged Modified or Appended, the only slots that get overwritten.
                    ' For example, start 1 with flags [Registered, Modified, Registered, Appended]
                    ' gives idx = {1, 3} and c = 2.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' idx grows by one element per match and stays Nothing while c is 0,
                            ' which is why the second pass is guarded by c.
                            ReDim Preserve idx(c)
                            idx(c) = i
                            c = c + 1
                    End Select
                Next
                If 0 < c Then
                    ' Second pass: source items flagged Registered, Modified or Deleted are
                    ' written, in order, into the recorded slots; source items with other flags
                    ' use up no slot.
                    For Each source As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled, so extra source items
                                ' are ignored; in the example, three qualifying source items fill
                                ' slots 1 and 3 and the third is dropped.
                                If j >= c Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' the list itself and its order stay unchanged.
                                ConvertItem(source, .Item(idx(j)))
                                j = j + 1
                        End Select
                    Next 'CTrackInfo

                End If
            End If
        End With

        ' Number of slots overwritten: 0 when the start index is out of range or no slot
        ' qualified, and less than c when too few source items qualify.
        MoveCollection = j

    End Function


    ''' <summary>
    ''' Track_Infoインスタンス内容移行メソッド
    ''' </summary>
    ''' <param name="source">基本変換元インスタンス</param>
    ''' <param name="dest">以降クラス変換元インスタンス</param>
    ''' <returns>基本変換先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo) _
                                   As DataObjectV521.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any given dest untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' TrackSetting is always replaced by a new object, even when dest already exists,
            ' because ConvertTrackSetting receives Nothing; source.TrackSetting is read without a
            ' null check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' Without a source TrackCounter, dest keeps whatever TrackCounter it already had,
            ' which is Nothing for a newly created dest.
            If source.TrackCounter IsNot Nothing Then
                dest.TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                With dest.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each of the five counter lists is replaced by a new collection of newly
                    ' created counters, so dest shares no counter objects with source.
                    .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i
                    .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is passed through GetEditFlag rather than copied as it is.
            .EditFlag = V52toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest

    End Function

    ''' <summary>
    ''' TrackSettingインスタンス移行メソッド
    ''' </summary>
    ''' <param name="source">基本変換元CTrackSetting</param>
    ''' <param name="dest">以降変換先CTrackSetting</param>
    ''' <returns>基本変換後CTrackSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' These groups are written member by member into dest's existing sub-objects, so this
            ' relies on a new CTrackSetting already holding TotalPrint, BwPrint, ColorPrint,
            ' ColorSend and BoxNumberLimit.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here and the IsSend value below are overwritten by the
                ' FunctionLimit rules further down.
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
            With source.FunctionLimit
                ' 1.FunctionLimit のEnableColor
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any other values, Nothing included, turn off both colour and black-and-white
                    ' printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending depends only on fax-send and scan; "BlackOnly" here disables it
                ' like any other value.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return dest

    End Function


    ''' <summary>
    ''' TypeCounterインスタンス移行メソッド
    ''' </summary>
    ''' <param name="source">基本変換元CTypeCounter</param>
    ''' <param name="dest">以降変換先CTypeCounter</param>
    ''' <returns>基本変換後CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
        ' dest is ByRef, so a caller's Nothing variable also receives the new object; ConvertItem
        ' passes a literal Nothing, so only the return value reaches it.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ConvertSizeCounterインスタンス移行メソッド
    ''' </summary>
    ''' <param name="source">基本変換元CSizeCounter</param>
    ''' <param name="dest">以降変換先CSizeCounter</param>
    ''' <returns>基本変換後CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern as ConvertTypeCounter: a new size counter is created when none is given,
        ' and size code and count are copied across.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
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
