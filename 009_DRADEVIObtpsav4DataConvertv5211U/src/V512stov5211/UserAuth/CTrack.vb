' Converts group track records from the v5.1.2 data objects into the v5.2.1 data objects, for
' colour or monochrome models. CreateCollection builds a fresh destination list by passing every
' source item through ConvertItem. MoveCollection instead refills existing destination items whose
' flag is Deleted or Modified. ConvertItem hands the settings block to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through
' CCommon. The monochrome flag travels unchanged from the collection methods down to
' ConvertTrackSetting, where it selects how the copy and print limits are derived.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V512stov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V512stov5211.UserAuth
''' <summary>グループユーザーデータ変換クラス(v5.1.2⇒v5.2.1)</summary>
Public Class CTrack

    ''' <summary>コレクションオブジェクトを生成</summary>
    ''' <param name="sourceList">入力コレクション</param>
    ''' <param name="IsMonochrome">モノクロ機種フラグ。 TRUE:モノクロ, FALSE:カラー</param>
    ''' <returns>生成されたコレクションオブジェクト</returns>
    Public Shared Function CreateCollection(sourceList As CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) _
      As DataObjectV5211.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As CTrackInfo

        For Each sourceItem In sourceList
            ' Passing Nothing as dest makes ConvertItem build a new item for each source item.
            ' Source order is kept and each item gives one Add, so a source of 3 items gives 3
            ' destination entries.
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>コレクションにすでにあるアイテムに上書き</summary>
    ''' <param name="sourceList">入力コレクション</param>
    ''' <param name="destList">出力コレクション。出力先に必要な要素をあらかじめセットしておくこと</param>
    ''' <param name="intStartIndex">入力コレクションのインデックスに対し出力先のオフセット</param>
    ''' <param name="IsMonochrome">モノクロ機種フラグ。 TRUE:モノクロ, FALSE:カラー</param>
    ''' <returns>上書きした要素の数</returns>
    ''' <create>2012/08/10</create>
    Public Shared Function MoveCollection(sourceList As CTrackInfoCollection, _
                                            ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim sourceItem As CTrackInfo
        Dim intOverwriteItemIndexArray As Integer() = Nothing
        Dim intOverwriteItemCount As Integer = 0
        Dim intWriteCount As Integer = 0

        With destList
            ' The overwrite pass runs only when intStartIndex is at most Count - 1. With 5 items, a
            ' start of 5 or more writes nothing and returns 0.
            If intStartIndex <= .Count - 1 Then
                ' From intStartIndex on, only destination items flagged Deleted or Modified become
                ' slots, and their indexes are collected in ascending order. For example, a start
                ' of 1 with flags at indexes 3 and 4 gives the slot array {3, 4}, and the item at
                ' index 0 is never considered.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Insertなら上書きリストに追加
                            ReDim Preserve intOverwriteItemIndexArray(intOverwriteItemCount)
                            ' The ReDim Preserve above has just grown the array to
                            ' intOverwriteItemCount + 1 elements while keeping the earlier
                            ' indexes, so this writes the new last element.
                            intOverwriteItemIndexArray(intOverwriteItemCount) = i
                            intOverwriteItemCount += 1
                        Case Else
                    End Select
                Next

                ' When no slot was found, the source list is not iterated at all and the method
                ' returns 0.
                If intOverwriteItemCount > 0 Then
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Each source item flagged Add, Delete or Modify fills the next
                                ' collected slot in order. With slots 2 and 5, the first such item
                                ' overwrites index 2 and the second overwrites index 5. Items with
                                ' other flags use no slot. Once the slots are used up, the remaining
                                ' flagged source items are skipped. The
                                ' return value is ignored because the existing destination item is
                                ' filled in place.
                                If intWriteCount >= intOverwriteItemCount Then Exit For
                                ConvertItem(sourceItem, destList(intOverwriteItemIndexArray(intWriteCount)), IsMonochrome)
                                intWriteCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' The result is the number of slots refilled, which is the smaller of the slot count and
        ' the number of flagged source items. For example, 2 slots and 3 flagged source items
        ' return 2.
        Return intWriteCount

    End Function
    '''<summary>1アイテムの変換</summary>
    '''<param name="source">変換元。NULLの場合NULLが返される</param>
    '''<param name="dest">変換先。NULLの場合自動生成</param>
    '''<param name="IsMonochrome">モノクロ機種フラグ。 TRUE:モノクロ, FALSE:カラー</param>
    '''<returns>変換されたオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                        ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo,
                                        ByVal IsMonochrome As Boolean) _
                                        As DataObjectV5211.Device.UserAuth.CTrackInfo

        Dim i As Integer

        ' A null source returns Nothing before dest is created or changed.
        If source Is Nothing Then Return Nothing

        ' dest is ByVal, so an item created here does not reach the caller's variable. A caller
        ' that wants the new object must use the return value, as CreateCollection does.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' TrackSetting is always replaced by a newly built object, because Nothing is passed
            ' as dest. Even when MoveCollection reuses an existing item, its previous settings
            ' object is discarded rather than filled.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter block, dest.TrackCounter is not assigned. A reused
            ' destination then keeps the counter it already had, and a new one keeps its initial
            ' value.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'TotalCount
                    i = 0
                    ' Each counter list is rebuilt as a new collection and filled in source order,
                    ' one converted entry per source entry. Because of this, a reused destination
                    ' never mixes old counters with new ones.
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCount
                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCount
                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCount
                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCount
                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies a size code and
                    ' count instead of a counter type.
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped by CCommon.GetEditFlag, because the source and destination
            ' flags are different CEnumDefine types from the v5.1.2 and v5.2.1 namespaces.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>トラックセッティング変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <param name="IsMonochrome">モノクロ機種フラグ。 TRUE:モノクロ, FALSE:カラー</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) _
      As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a new object created here is also written back to the caller's
        ' variable. ConvertItem passes a literal Nothing, so there only the return value carries
        ' the object.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'ColorSend
            With .ColorSend
                ' The nested With blocks write into the sub-objects held by the destination
                ' setting. ColorSend and BoxNumberLimit are copied field for field.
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
                If Not IsMonochrome Then
                    ' On colour models, copy and print share one value derived from the two print
                    ' flags. ColorPrint on gives All whatever BwPrint is. ColorPrint off with
                    ' BwPrint on gives BlackOnly, and both off give Off. For example, ColorPrint
                    ' False and BwPrint True set both to BlackOnly.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Scan and fax send follow ColorSend alone and are never Off: True gives All,
                    ' and False gives BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' On monochrome models, copy and print are always All and ignore both print
                    ' flags. Scan and fax use the same ColorSend rule as the colour branch.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    If source.ColorSend.IsSend = True Then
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
                ' Both custom patterns are always disabled, and no source field feeds them.
                .IsEnable = False
            End With

            'ScanCustomPattern
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    ''' <summary>TypeCounter変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) _
      As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

        ' Only CounterType and Count are copied. A new object created here goes back both through
        ' the ByRef dest and through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>SizeCounter変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) _
      As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

        ' Works like ConvertTypeCounter but copies SizeCode and Count.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
