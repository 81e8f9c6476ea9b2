' Converts V53 user-auth track records into the V511s track model. It can build a fresh collection
' or write over existing destination entries. Both collection paths go through ConvertItem, which
' builds the track setting through ConvertTrackSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. In the setting conversion, the print and send
' permissions copied from the source are then recomputed from the source's function-limit strings,
' so the derived values are the ones kept. All methods are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov511s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V53tov511s.UserAuth
    Public Class CTrack
#Region " CreateCollection "
        ''' <summary>
        ''' Builds a new destination collection with one converted entry per source element, in
        ''' source order. A Nothing element yields a Nothing entry, because ConvertItem returns
        ''' Nothing for it. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            Dim ConvertClass As CTrackInfoCollection = New CTrackInfoCollection

            '要素別に変換
            For Each Track As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                ConvertClass.Add(ConvertItem(Track, Nothing))
            Next

            Return ConvertClass
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Overwrites existing destination entries in place rather than adding new ones, and
        ''' returns how many source records were written. The destList reference itself is never
        ''' replaced; only its items are changed through ConvertItem.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim index As Integer
            Dim arraySize As Integer
            Dim copiedIndex() As Integer = Nothing
            arraySize = 0
            Dim ii As Integer = 0

            With destList
                ' Nothing is scanned and 0 is returned unless intStartIndex is at or before the last
                ' index.
                If intStartIndex <= .Count - 1 Then
                    '移し先の編集フラグを判断し、変換すべき要素を配列化する。
                    For index = intStartIndex To .Count - 1
                        ' Only entries marked Deleted or Modified in the destination may be
                        ' overwritten. Their indexes are collected first so the source pass below
                        ' can fill them in order.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve copiedIndex(arraySize)
                                copiedIndex(arraySize) = index
                                arraySize = arraySize + 1
                            Case Else
                                'Nop
                        End Select
                    Next index

                    ' With no writable slot, the source list is not read and 0 is returned.
                    If arraySize > 0 Then
                        '要素別に移し替え
                        For Each Track As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                            ' Source records flagged Add, Delete or Modified fill the recorded
                            ' slots one by one, in list order. For example, if the destination
                            ' flags from the start index are Modified, None, Delete, the first two
                            ' such source records go to the first and third positions. Such
                            ' records beyond the slots are left out.
                            Select Case Track.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is used, so the return value
                                    ' never exceeds the number of slots.
                                    If ii >= arraySize Then Exit For
                                    ' The return value is discarded because ConvertItem fills the
                                    ' passed destination object itself.
                                    ConvertItem(Track, .Item(copiedIndex(ii)))
                                    ii = ii + 1
                            End Select
                        Next Track
                    End If
                End If
            End With

            Return ii
        End Function
#End Region

#Region "変換処理(要素)"
        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one when none is
        ''' given, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo) As CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New CTrackInfo
            End If

            Dim index As Integer

            With dest
                ' The setting is always built as a new object, so any setting already on dest is
                ' replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest keeps whatever counter it already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each counter list is recreated before copying, so entries from an
                        ' earlier value of dest are dropped, not merged.
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two enum types by CCommon.GetEditFlag
                ' rather than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

#Region "ConvertTrackSetting"

        ''' <summary>
        ''' Copies the plain setting fields, then derives print and send permissions from the
        ''' source's function-limit strings. Because dest is ByRef, a setting created here is also
        ''' handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As CTrackSetting

            If (dest Is Nothing) Then
                dest = New CTrackSetting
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
                    ' This IsPrint, the ColorPrint one below and ColorSend.IsSend are all
                    ' overwritten by the FunctionLimit block, so the copied values do not survive.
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

                'FunctionLimitを変換
                With source.FunctionLimit
                    '印刷権限の設定
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        'カラー印刷が1つでも許可されている場合
                        dest.ColorPrint.IsPrint = True
                        ' Any "All" among the copy, print-send and print permissions enables both
                        ' colour and black-and-white printing. The comparisons are exact and
                        ' case-sensitive, and a Nothing value matches neither string. For example,
                        ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" still gives both True.
                        dest.BwPrint.IsPrint = True
                    Else
                        If "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                            'カラー印刷が許可されてなく、白黒印刷が1つでも許可されている場合
                            dest.ColorPrint.IsPrint = False
                            ' Reached only when no permission is "All"; a single "BlackOnly" is
                            ' enough to allow black-and-white printing alone.
                            dest.BwPrint.IsPrint = True
                        Else
                            'すべて拒否している場合
                            dest.ColorPrint.IsPrint = False
                            ' Any other combination, such as all three being Nothing, denies
                            ' printing in both modes.
                            dest.BwPrint.IsPrint = False
                        End If
                    End If

                    '送信の権限の設定
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        ' Colour sending is allowed only when fax send or scan is "All";
                        ' "BlackOnly" for either leaves it False.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With

            Return dest
        End Function
#End Region

#Region "ConvertTypeCounter"

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing. Callers in this
        ''' class always pass Nothing, so a new counter is produced each time.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter

            If (dest Is Nothing) Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#Region "ConvertSizeCounter"

        ''' <summary>
        ''' Follows the same pattern for size counters: the size code and count are copied one to
        ''' one into a new or given object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter

            If (dest Is Nothing) Then
                dest = New CSizeCounter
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
