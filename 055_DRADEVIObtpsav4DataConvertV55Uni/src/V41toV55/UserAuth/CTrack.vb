' Converts track records, with their settings and usage counters, from the V41 data objects to the
' V55 ones. CreateCollection builds a new V55 collection with one freshly converted entry per
' source item. MoveCollection instead converts source items into existing destination entries,
' matching them in order. ConvertItem converts a single record: it delegates the settings to
' ConvertTrackSetting, rebuilds five counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. Each Convert method
' creates a new destination when given Nothing and otherwise overwrites the given object's fields
' in place.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common

Namespace V41toV55.UserAuth
''' <summary>
''' Every member is Shared, so no state is kept between calls.
''' </summary>
Public Class CTrack
''' <summary>
    ''' パスワードリスト転送元オブジェクトから出力用オブジェクトへ変換する
    ''' </summary>
    ''' <param name="sourceList">パスワードリスト転送元オブジェクト</param>
    ''' <returns>パスワードリスト出力用オブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

        '-------------------------------------------
        ' コレクション単位の変換処理を実装する
        '-------------------------------------------

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

        Dim sourceTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo
        For Each sourceTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a new V55 object for each item. A null
            ' source item makes ConvertItem return Nothing, and that Nothing is what reaches Add.
            destList.Add(CTrack.ConvertItem(sourceTrackInfo, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' パスワードリスト転送元オブジェクトから転送先PSAオブジェクトへ変換する。
    ''' </summary>
    ''' <param name="sourceList">パスワードリスト転送元オブジェクト</param>
    ''' <param name="destList">パスワードリスト転送先PSAオブジェクト</param>
    ''' <param name="intStartIndex">転送元オブジェクトの開始インデックス</param>
    ''' <returns>転送先PSAオブジェクトへ変換した転送元オブジェクトの件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer

        ' Holds destination indexes, not counts, and grows by one slot per match. It stays Nothing
        ' when no slot matches, which the intMoveIndex > 0 check guards against.
        Dim intMoveCount() As Integer = Nothing
        ' Number of destination slots found so far; after the scan it is the slot count.
        Dim intMoveIndex As Integer = 0
        ' Number of source items converted so far, which is also the position of the next free
        ' slot in intMoveCount.
        Dim intSourceIndex As Integer = 0

        Dim sourceTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

        With destList

            ' Slots are filled only when intStartIndex is at or below Count - 1; otherwise no entry is
            ' converted and 0 is returned.
            If intStartIndex <= (.Count - 1) Then

                ' 更新対象のインデックス番号を覚えておく
                For i = intStartIndex To .Count - 1
                    ' The empty Modified and Appended cases fall out of the Select and get
                    ' recorded; any other flag skips the entry. For example, with start 2 and
                    ' flags Modified, other, Appended, Modified at indexes 2 to 5, the result is
                    ' intMoveCount = {2, 4, 5}.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve intMoveCount(intMoveIndex)
                    intMoveCount(intMoveIndex) = i
                    intMoveIndex = intMoveIndex + 1
                Next i

                If intMoveIndex > 0 Then

                    ' Source items flagged Modified, Registered or Appended are paired in order
                    ' with the recorded slots: the first qualifying item goes to the first slot,
                    ' and so on. Items with other flags are passed over without using a slot.
                    For Each sourceTrackInfo In sourceList
                        Select Case sourceTrackInfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' Stops once every slot is used. With 3 slots and 5 qualifying
                                ' items, 3 are converted; with 2 qualifying items, only 2 are
                                ' converted and the third slot is left untouched.
                                If intSourceIndex >= intMoveIndex Then Exit For
                                ' The return value is ignored because a non-null dest is filled in
                                ' place.
                                Call CTrack.ConvertItem(sourceTrackInfo, destList.Item(intMoveCount(intSourceIndex)))
                                intSourceIndex = intSourceIndex + 1

                            Case Else
                        End Select

                    Next sourceTrackInfo

                End If

            End If
        End With

        ' Returns the number of converted items, the smaller of the qualifying source count and
        ' the slot count.
        MoveCollection = intSourceIndex
    End Function

    ''' <summary>
    ''' 集計情報転送元オブジェクトから転送先PSAオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">集計情報転送元オブジェクト</param>
    ''' <param name="dest">集計情報転送先PSAオブジェクト</param>
    ''' <returns>集計情報転送先PSAオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo


        ' A null source yields Nothing and leaves any given dest unchanged.
        If source Is Nothing Then
            ConvertItem = Nothing
            Exit Function
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo
        End If

        Dim index As Integer

        With dest

            ' Passing Nothing means a new settings object always replaces whatever TrackSetting
            ' dest already had. source.TrackSetting must not be null, because its members are read
            ' without a check.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest's existing TrackCounter is left unchanged.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    index = 0
                    ' Each counter list is recreated rather than merged, so a reused dest loses
                    ' its old entries. Every source list must be non-null because its Count is
                    ' read directly; the same pattern repeats for the copy, print and scan/fax
                    ' lists.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    ' Size counters use their own collection type and ConvertSizeCounter, but
                    ' otherwise follow the same rebuild-and-copy pattern.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

            ' The V41 and V55 edit-flag enums are different types, so the value is translated
            ' rather than assigned directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
    ''' <summary>
    ''' トラック情報転送元オブジェクトから転送先PSAオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">トラック情報転送元オブジェクト</param>
    ''' <param name="dest">トラック情報転送先PSAオブジェクト</param>
    ''' <returns>トラック情報転送先PSAオブジェクト</returns>
    Public Shared Function ConvertTrackSetting(ByVal source _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, the newly created object is also handed back through the caller's
        ' variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting()
        End If
        
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' The nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects are
            ' written into, not created, so dest must already hold them.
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
                ' Derived from the two V41 print flags: colour allowed gives "All" whatever the
                ' black-and-white flag is; black-and-white only gives "BlackOnly"; neither gives
                ' "Off". For example, ColorPrint.IsPrint = False with BwPrint.IsPrint = True sets
                ' copy, print-send and print to "BlackOnly".
                If source.ColorPrint.IsPrint = True AndAlso _
                   source.BwPrint.IsPrint = True Then

                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"

                ElseIf source.ColorPrint.IsPrint = False AndAlso _
                  source.BwPrint.IsPrint = True Then

                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"

                ElseIf source.ColorPrint.IsPrint = True AndAlso _
                  source.BwPrint.IsPrint = False Then

                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"

                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan depend only on ColorSend.IsSend and are never set to "Off":
                ' True gives "All", anything else gives "BlackOnly".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If


            End With
            ' Both custom patterns are always disabled; nothing in the source is read for them.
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
    ''' タイプ別集計情報転送元オブジェクトから転送先PSAオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">タイプ別集計情報転送元オブジェクト</param>
    ''' <param name="dest">タイプ別集計情報転送先PSAオブジェクト</param>
    ''' <returns>タイプ別集計情報転送先PSAオブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As _
            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

        ' Creates a new counter when dest is Nothing, which is how ConvertItem always calls it;
        ' source must be non-null since its fields are read directly.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter()
        End If
        
        With dest

            ' Copies only the counter type and count.
            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function

    ''' <summary>
    ''' サイズ別集計情報転送元オブジェクトから転送先PSAオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">サイズ別集計情報転送元オブジェクト</param>
    ''' <param name="dest">サイズ別集計情報転送先PSAオブジェクト</param>
    ''' <returns>サイズ別集計情報転送先PSAオブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As _
            DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As _
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter: a new object is created for Nothing, and the size
        ' code and count are copied from a non-null source.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter()
        End If
        
        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function

End Class
End Namespace
