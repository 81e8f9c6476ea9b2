' Converts user-authentication track records from the V322 data objects into their V5211
' counterparts. CreateCollection builds a new V5211 list with one converted item per source item.
' MoveCollection instead writes converted source items into existing destination entries whose
' edit flag is Appended or Modified. Both go through ConvertItem, which hands the track setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed unchanged down to ConvertTrackSetting, where it decides how the old
' colour and black-and-white permissions become the new function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Namespace V322tov5211.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so every call works solely on its arguments.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' モノクロフラグ付き
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
        'リスト
        Dim destList As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection()
        Dim destItem As DataObjectV5211.Device.UserAuth.CTrackInfo
        For Each sourceItem As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a fresh V5211 item; a
            ' Nothing source item yields Nothing, which is still added, so the result keeps the
            ' same count and order as sourceList.
            destItem = ConvertItem(sourceItem, Nothing, IsMonochrome)

            destList.Add(destItem)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' モノクロフラグ付き
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                    ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim index As Integer
        Dim indexItem As Integer = 0
        ' Grows by one element per eligible slot through ReDim Preserve and stays Nothing when no
        ' slot qualifies, which is why the count check below runs before it is read.
        Dim indexList() As Integer = Nothing
        Dim intAddCount As Integer = 0

        With destList
            ' Returns 0 without writing anything when the start index is past the last slot.
            ' A start index equal to the final slot is still processed, so that slot can be
            ' filled.
            If intStartIndex > .Count - 1 Then
                Return intAddCount
            End If

            ' Collects, in ascending order, the positions from the start index onward whose
            ' destination entry is flagged Appended or Modified; entries with any other flag are
            ' skipped and so are never overwritten. For example, with start index 1 and only
            ' entries 1 and 3 flagged that way, indexList becomes 1, 3 and indexItem becomes 2.
            For index = intStartIndex To .Count - 1
                Select Case .Item(index).EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        'スルー
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        'スルー
                    Case Else
                        Continue For
                End Select

                ReDim Preserve indexList(indexItem)
                indexList(indexItem) = index
                indexItem += 1
            Next

            ' No writable slot means nothing is converted and the result is 0.
            If indexItem <= 0 Then
                Return 0
            End If

            Dim destItem As DataObjectV5211.Device.UserAuth.CTrackInfo
            ' Source items flagged Registered, Appended or Modified are paired in order with the
            ' collected slots; items with any other flag are skipped without using up a slot.
            For Each sourceItem As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                Select Case sourceItem.EditFlag
                    Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered _
                        , DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Stops once every collected slot is filled, so with two slots and five
                        ' eligible source items only the first two are converted and the function
                        ' returns 2.
                        If intAddCount >= indexItem Then
                            Exit For
                        End If
                        ' Passing the existing entry makes ConvertItem overwrite its fields in
                        ' place, so the change shows through destList itself; the returned
                        ' reference is that same entry.
                        destItem = ConvertItem(sourceItem, destList(indexList(intAddCount)), IsMonochrome)

                        intAddCount += 1
                    Case Else
                        Continue For
                End Select
            Next
        End With

        ' The result is the number of slots overwritten, at most the number of Appended or
        ' Modified entries found.
        Return intAddCount

    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo _
                                       , ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.CTrackInfo
        ' A missing source gives Nothing without touching dest.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When a destination is supplied, its fields are overwritten in place rather than a copy
        ' being made.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.CTrackInfo()
        End If

        Dim index As Integer

        ' The track setting is always rebuilt as a new object, replacing any setting dest already
        ' held.
        With dest
            '追加項目

            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter block, dest.TrackCounter is left as it was, so a
            ' reused destination keeps its earlier counters.
            If Not source.TrackCounter Is Nothing Then

                ' A new counter object and new lists are built each time, so counters already on a
                ' reused destination are discarded rather than merged; each list copies the source
                ' entries one to one in the same order.
                .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    index = 0
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    'source,dest共にCollectionはCTypeCounter
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    'source,dest共にCollectionはCTypeCounter
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    'source,dest共にCollectionはCTypeCounter
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                    'source,dest共にCollectionはCTypeCounter
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection()
                    ' Size counters go through ConvertSizeCounter, which carries a size code
                    ' instead of a counter type.
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated between the two versions' enumerations by
            ' Common.CCommon.GetEditFlag rather than copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns the newly created item when no destination was given, otherwise the same object
        ' passed in.
        Return dest
    End Function

    ''' <summary>
    ''' カウンタ置換対象なし
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                                   ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a newly created setting reaches the caller's variable as well as the
        ' return value.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' Identity, name, info and password fields are copied as they are.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'BOXNumberLimit
            With .BoxNumberLimit
                ' All four box number limit fields are copied one to one.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能の利用制限
            With .FunctionLimit

                ' In colour mode the three function limits follow the old print permissions:
                ' colour allowed gives All whether or not black-and-white is allowed,
                ' black-and-white only gives BlackOnly, and neither gives Off. For example,
                ' ColorPrint false and BwPrint true set copy, scan and print to BlackOnly.
                If Not IsMonochrome Then
                    ''カラー印刷
                    'BW, Colorがtrueのとき All
                    'By Color True, BW False Color
                    'By Color False, BW True BW
                    'その他 Off
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'a)ColorSend.IsSend=TrueのときEnableFaxSend2に"All"、
                    '  Falseのときは"BlackOnly"をセットする
                    If source.ColorSend.IsSend Then
                        ' Fax sending depends only on ColorSend.IsSend and never becomes Off;
                        ' false gives BlackOnly.
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    ' In monochrome mode copy and print are always All whatever the old print
                    ' permissions, while scan and fax both follow ColorSend.IsSend. With
                    ' ColorSend.IsSend false this gives copy and print All, scan and fax
                    ' BlackOnly.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            '新規項目
            .CopyCustomPattern.IsEnable = False
            ' The copy and scan custom pattern options have no V322 source and are always
            ' disabled.
            .ScanCustomPattern.IsEnable = False

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 同一項目間は引き渡し
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        ' Fills a supplied counter or creates one, and since dest is ByRef the caller's variable
        ' receives the new object too; ConvertItem passes Nothing, so each entry is new.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' Both fields are copied unchanged; no conversion of the counter type or value takes
            ' place.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but for per-size counters, copying the size code and count
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
