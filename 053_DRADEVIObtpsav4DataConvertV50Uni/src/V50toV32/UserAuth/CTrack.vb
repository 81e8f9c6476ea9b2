' Converts user-authentication track data from the DataObjectV50 model into the DataObjectV32
' model. CreateCollection builds a new target collection. MoveCollection writes converted items
' into entries of an existing target collection. Both go through ConvertItem, which uses
' ConvertTrackSetting for the settings and ConvertTypeCounter and ConvertSizeCounter for each
' counter entry. Each converter creates a target object when given Nothing, otherwise fills the
' one passed in, and returns it. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V50toV32.UserAuth
    ''' <summary>
    ''' データ変換クラス（トラック）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "メソッド(Shared)"

        ''' <summary>
        ''' コレクションコピー処理
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' Each source item, including a Nothing entry, yields one target entry in the same
            ' order. ConvertItem returns Nothing for a Nothing source, and that is added as is.
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim source As CTrackInfo

            For Each source In sourceList
                ret.Add(CTrack.ConvertItem(source, Nothing))
            Next

            Return ret

        End Function

        ''' <summary>
        ''' コレクション移送処理
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピー数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim j As Integer
            ' Holds the indexes of target entries that may be overwritten. It grows one slot at a
            ' time with ReDim Preserve, so it stays Nothing when no entry qualifies.
            Dim intChangeArr() As Integer = Nothing
            Dim intChangeCount As Integer = 0
            Dim source As CTrackInfo

            intChangeCount = 0
            j = 0

            With destList

                ' Returns 0 and leaves destList untouched when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' Only entries flagged Modified or Deleted, from intStartIndex onward, are
                    ' collected as writable slots; Continue For skips every other entry.
                    For i = intStartIndex To .Count - 1 Step 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intChangeArr(intChangeCount)
                        intChangeArr(intChangeCount) = i
                        intChangeCount += 1
                    Next

                    ' Sources flagged Registered, Appended or Modified fill the collected slots in
                    ' order. Other sources are skipped without using a slot, and the loop stops
                    ' once every slot is used. Example: target flags Registered, Modified,
                    ' Deleted, Appended with start 0 give slots 1 and 2. Sources Modified,
                    ' Deleted, Appended then go to slot 1, are skipped, and go to slot 2,
                    ' returning 2.
                    If intChangeCount > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    If j >= intChangeCount Then Exit For
                                    ' The existing target entry is updated in place. This includes
                                    ' its EditFlag, which is replaced by the flag derived from the
                                    ' source.
                                    CTrack.ConvertItem(source, .Item(intChangeArr(j)))
                                    j += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' j counts the entries written, so it is never more than the number of collected
            ' slots.
            Return j

        End Function

        ''' <summary>
        ''' 要素移送メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' A Nothing source returns Nothing. Because dest is passed ByVal, the caller's object
            ' is left as it was.
            If source Is Nothing Then
                dest = Nothing
            Else
                If dest Is Nothing Then
                    dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
                End If
                With dest
                    ' Passing Nothing makes ConvertTrackSetting build a new settings object, so a
                    ' settings object already on dest is replaced rather than updated.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                    ' When the source has no counter, dest keeps whatever TrackCounter it already
                    ' had. When it has one, a new counter with freshly built lists replaces it.
                    If Not source.TrackCounter Is Nothing Then
                        .TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType
                            i = 0
                            .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            ' Each of the five lists is copied element by element in source order,
                            ' and an empty source list gives an empty target list. The source
                            ' lists are read without a Nothing check, so each must be set.
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next
                            .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next
                            .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next
                            .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next
                            .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next
                        End With
                    End If

                    ' The flag goes through CCommon.GetEditFlag because the two models use
                    ' separate EEditFlag enum types.
                    .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV32.Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With
            End If

            Return dest

        End Function

        ''' <summary>
        ''' 要素移送メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            ' Unlike in ConvertItem, dest is ByRef here, so a newly created object is also handed
            ' back through the argument. The source is read without a Nothing check and must be
            ' set.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit)
                ' are written through, not created, so they must already exist on dest.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint values copied here and ColorSend.IsSend below are overwritten by
                    ' the FunctionLimit block, which decides their final values.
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

                    ' All takes priority over BlackOnly. If copy, scan or print is All, both
                    ' colour and black-and-white printing are allowed. Otherwise, if any of them
                    ' is BlackOnly, only black-and-white is allowed; otherwise neither is.
                    ' Example: EnableCopy2 BlackOnly and EnablePrint2 All give both True. Matches
                    ' are exact and case-sensitive, and a Nothing value matches neither string.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnableScan2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnableScan2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is allowed only when fax send or print send is All; BlackOnly
                    ' or any other value turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnablePrintSend2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' 要素移送メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Creates the target when dest is Nothing and hands it back through the ByRef argument
            ' as well as the return value. Only the counter type and count are copied, and source
            ' must be set.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 要素移送メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, copying only the size code and count
            ' onto an existing or newly created target.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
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
