' Converts track records from the V71 user-auth data objects into their V42 equivalents.
' CreateCollection builds a new V42 list with one converted entry per source entry. MoveCollection
' instead overwrites selected existing entries of a V42 list in place. Both go through
' ConvertItem, which replaces the item's TrackSetting through ConvertTrackSetting and rebuilds its
' counter lists through ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting copies most
' fields directly, but it sets the print and colour-send permissions from the V71 string-valued
' function limits.
Option Explicit On
Option Strict On
Option Compare Binary

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV42.Common.CCommon
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports V71Common = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports V42Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V71toV42.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' (Track)リストアイテムをコピーする
        ''' </summary>
        ''' <param name="sourceList">移動元リスト</param>
        ''' <returns>リストアイテム</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V71.CTrackInfoCollection) As V42.CTrackInfoCollection

            ' The result has the same count and order as sourceList.
            Dim destList As V42.CTrackInfoCollection = New V42.CTrackInfoCollection()

            'リストコピー
            For Each sourceItem As V71.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V42 item. A Nothing
                ' entry in sourceList adds a Nothing entry here, because ConvertItem returns
                ' Nothing for it.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' (Track)リストアイテムをコピーする
        ''' </summary>
        ''' <param name="sourceList">移動元リスト</param>
        ''' <param name="destList">移動先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V71.CTrackInfoCollection, ByRef destList As V42.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' intDestIndex collects, in ascending order, the positions in destList that may be
            ' overwritten, and intDestIndexCount is its length. intSourceIndexCount counts the
            ' writes done and becomes the return value.
            Dim intDestIndex() As Integer = Nothing
            Dim intDestIndexCount As Integer = 0
            Dim intSourceIndexCount As Integer = 0
            Dim id As Integer

            'IDから移動先リストのコレクション内のインデックスを取得
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Only entries from intStartIndex onward are considered, so earlier entries of
                    ' destList are never touched.
                    For id = intStartIndex To .Count - 1
                        Select Case .Item(id).EditFlag
                            Case V42Common.CEnumDefine.EEditFlag.Modified, _
                                 V42Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve grows the array by one slot and keeps the
                                ' positions already recorded.
                                ReDim Preserve intDestIndex(intDestIndexCount)
                                intDestIndex(intDestIndexCount) = id
                                intDestIndexCount += 1
                        End Select
                    Next

                    'インデックスが取得できた場合
                    If intDestIndexCount > 0 Then
                        ' Source items are taken in list order. An item with any other flag is
                        ' skipped and uses up no destination position.
                        For Each sourceItem As V71.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case V71Common.CEnumDefine.EEditFlag.Registered, _
                                     V71Common.CEnumDefine.EEditFlag.Registered, _
                                     V71Common.CEnumDefine.EEditFlag.Modified
                                    ' Pairs by position: the nth source item flagged eRegister,
                                    ' eAlreadyRegister or eEdit overwrites the nth recorded entry.
                                    ' Matching source items beyond the recorded entries are not
                                    ' written.
                                    If intSourceIndexCount >= intDestIndexCount Then Exit For
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem overwrites it in place and its return value is
                                    ' not needed.
                                    ConvertItem(sourceItem, .Item(intDestIndex(intSourceIndexCount)))
                                    intSourceIndexCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: if the destination positions are {2, 4, 5} and four source items qualify,
            ' the first three are written to 2, 4 and 5, and 3 is returned. If only one qualifies,
            ' 1 is returned.
            Return intSourceIndexCount
        End Function

        ''' <summary>
        ''' (Track)リストをコピーする
        ''' </summary>
        ''' <param name="source">移動元リスト</param>
        ''' <param name="dest">移動先リスト</param>
        Public Shared Function ConvertItem(ByVal source As V71.CTrackInfo, ByVal dest As V42.CTrackInfo) As V42.CTrackInfo

            'チェック
            If source Is Nothing Then

                ' A null source leaves dest unchanged.
                Return Nothing

            Else

                'Nullチェック
                If dest Is Nothing Then
                    ' When MoveCollection supplies dest, only the members assigned below are
                    ' overwritten, and any other state on the object stays as it was.
                    dest = New V42.CTrackInfo()
                End If

                'コピー
                With dest

                    'アイテム(Track)
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                    ' When the source has no TrackCounter, the destination keeps whatever
                    ' TrackCounter it already had.
                    If Not source.TrackCounter Is Nothing Then
                        Dim i As Integer

                        '.TrackCounter
                        .TrackCounter = New V42.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            i = 0
                            ' Each of the five counter lists is replaced by a new collection, so
                            ' previous destination counters are discarded. Entries are converted
                            ' one for one in source order.
                            .TotalCounterList = New V42.Parameter.CTypeCounterCollection()

                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                            Next i

                            .CopyCounterList = New V42.Parameter.CTypeCounterCollection()

                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                            Next i

                            .PrintCounterList = New V42.Parameter.CTypeCounterCollection()

                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                            Next i

                            .ScanFaxCounterList = New V42.Parameter.CTypeCounterCollection()

                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                            Next i

                            .TotalSizeCounterList = New V42.Parameter.CSizeCounterCollection()

                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                            Next i
                        End With
                    End If

                    'EditFlag
                    .EditFlag = GetEditFlag(source.EditFlag)

                    'IsExecuteCounterClear
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

                Return dest

            End If

        End Function

        ''' <summary>
        ''' TrackTrackSettingをコピーする
        ''' </summary>
        ''' <param name="source">移動元TrackSetting</param>
        ''' <param name="dest">移動先TrackSetting</param>
        Public Shared Function ConvertTrackSetting(ByVal source As V71.Parameter.CTrackSetting, ByRef dest As V42.Parameter.CTrackSetting) As V42.Parameter.CTrackSetting

            'Nullチェック
            If dest Is Nothing Then
                ' dest is ByRef, so a caller's Nothing variable receives the new object as well as
                ' the return value.
                dest = New V42.Parameter.CTrackSetting()
            End If

            'コピー
            With dest
                ' Nested objects such as TotalPrint and BwPrint are written into rather than
                ' replaced, so they come from dest itself.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'Color Send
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
                With source.FunctionLimit
                    ' This overwrites the IsPrint values copied above. "All" in any of copy,
                    ' print-send or print enables both colour and black-and-white, and that test
                    ' runs first. For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All"
                    ' enables both. Otherwise "BlackOnly" in any of the three enables
                    ' black-and-white only, and any other value disables both. String.Equals on a
                    ' Nothing field simply returns False.
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is enabled only when fax send or scan is "All". "BlackOnly"
                    ' in those fields still gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With

            Return dest

        End Function


        ''' <summary>
        ''' TrackTypeCounterをコピーする
        ''' </summary>
        ''' <param name="source">移動元TypeCounter</param>
        ''' <param name="dest">移動先TypeCounter</param>
        Public Shared Function ConvertTypeCounter(ByVal source As V71.Parameter.CTypeCounter, ByRef dest As V42.Parameter.CTypeCounter) As V42.Parameter.CTypeCounter

            ' ConvertTypeCounter copies only the counter type and count. The ByRef dest receives a
            ' new object when Nothing is passed.
            If dest Is Nothing Then
                dest = New V42.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' TrackSizeCounterをコピーする
        ''' </summary>
        ''' <param name="source">移動元SizeCounter</param>
        ''' <param name="dest">移動先SizeCounter</param>
        Public Shared Function ConvertSizeCounter(ByVal source As V71.Parameter.CSizeCounter, ByRef dest As V42.Parameter.CSizeCounter) As V42.Parameter.CSizeCounter

            ' ConvertSizeCounter copies only the size code and count, and it allocates dest the
            ' same way as ConvertTypeCounter.
            If dest Is Nothing Then
                dest = New V42.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
