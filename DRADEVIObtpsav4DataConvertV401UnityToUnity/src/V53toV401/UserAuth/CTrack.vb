' Converts v53 track records, made of a track setting plus usage counters, into their v401
' equivalents. CreateCollection builds a fresh destination list with one ConvertItem call per
' source item. MoveCollection instead overwrites entries already in a destination list, pairing
' them with source items by order and edit flag. ConvertItem hands the setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter, then
' converts the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V53toV401.UserAuth
Public Class CTrack
    ''' <summary>
    ''' CTrackInfoCollection作成
    ''' </summary>
    Public Shared Function CreateCollection( _
ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
) As CTrackInfoCollection
        ' Items are converted in source order; a Nothing item makes ConvertItem return Nothing,
        ' and that Nothing is passed to Add as is.
        Dim _destList As New CTrackInfoCollection
        For Each _source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            _destList.Add(ConvertItem(_source, Nothing))
        Next _source
        Return _destList
    End Function
    ''' <summary>
    ''' 新規と更新を移行
    ''' </summary>
    Public Shared Function MoveCollection( _
ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
, ByRef destList As CTrackInfoCollection _
, ByVal intStartIndex As Integer _
) As Integer
        ' Returns how many destination entries were overwritten. Candidates are destination
        ' entries at or after intStartIndex whose v401 flag is Appended or Modified. The k-th
        ' candidate receives the k-th source item flagged Appended or Modified, and other source
        ' items are skipped without using a slot.
        Dim i As Integer
        Dim intIndex As Integer
        Dim arySortKey As Integer()
        Dim count As Integer = 0

        With destList
            intIndex = 0
            If intStartIndex < .Count Then
                ' 移行するもののキーを取得
                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match, so arySortKey holds
                            ' candidate indices in ascending order and intIndex ends as its
                            ' length.
                            ReDim Preserve arySortKey(intIndex)
                            arySortKey(intIndex) = i
                            intIndex = intIndex + 1
                    End Select
                Next i

                ' 移行処理
                If intIndex > 0 Then
                    For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Example: candidates at indices 2 and 4 (intIndex = 2) and
                                ' sources flagged Appended, Deleted, Modified, Modified. The first
                                ' source goes into entry 2 and the Deleted one is skipped. The
                                ' third goes into entry 4, and the fourth hits this exit, so 2 is
                                ' returned.
                                If count >= intIndex Then Exit For
                                ' ConvertItem writes into the existing entry, so the object in
                                ' destList is updated in place and its EditFlag becomes the
                                ' source's converted flag.
                                ConvertItem(item, .Item(arySortKey(count)))
                                count = count + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return count
    End Function
    ''' <summary>
    ''' CTrackInfo変換
    ''' </summary>
    Public Shared Function ConvertItem( _
ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo _
, ByVal dest As CTrackInfo _
) As CTrackInfo
        ' Returns Nothing for a Nothing source; otherwise it fills dest, or a new CTrackInfo when
        ' dest is Nothing, and returns that same object.
        Dim _to As CTrackInfo
        Dim i As Integer

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        With dest
            _to = CType(dest, CTrackInfo)
            ' TrackSetting is always replaced by a newly built object, so any setting already on
            ' dest is discarded; source.TrackSetting must not be Nothing.
            _to.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' Without a source counter, dest keeps whatever TrackCounter it had; with one, a new
            ' counter and new lists replace the old ones.
            If Not source.TrackCounter Is Nothing Then
                _to.TrackCounter = New CTrackCounter
                With _to.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    .TotalCounterList = New CTypeCounterCollection
                    ' The source lists are read without null checks, so all five must exist
                    ' whenever TrackCounter does.
                    For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' CTrackSetting変換
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
, ByRef dest As CTrackSetting _
) As CTrackSetting
        ' Copies identity, password and nested limit fields, then recomputes the print and send
        ' permissions from the v53 FunctionLimit strings. This overrides the IsPrint and IsSend
        ' values copied just before. source and source.FunctionLimit must not be Nothing.
        Dim _to As CTrackSetting
        Dim _toTotalPrint As CTotalPrint
        Dim _toBwPrint As CBwPrint
        Dim _toColorPrint As CColorPrint
        Dim _toColorSend As CTrackColorSend
        Dim _toBoxNumberLimit As CTrackBoxLimit
        Dim _frFunctionLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest
            _to = CType(dest, CTrackSetting)
            _to.TrackID = source.TrackID
            _to.TrackType = source.TrackType
            _to.TrackName = source.TrackName
            _to.TrackInfo = source.TrackInfo
            _to.EnableTrackPassword = source.EnableTrackPassword
            _to.TrackPassword = source.TrackPassword

            ' Values are written into nested objects that dest already holds, so they must exist
            ' even on a freshly created CTrackSetting.
            _toTotalPrint = _to.TotalPrint
            _toTotalPrint.Limit = source.TotalPrint.Limit
            _toTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
            _toTotalPrint = Nothing

            _toBwPrint = _to.BwPrint
            _toBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
            _toBwPrint.IsPrint = source.BwPrint.IsPrint
            _toBwPrint.Limit = source.BwPrint.Limit
            _toBwPrint = Nothing

            _toColorPrint = _to.ColorPrint
            _toColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
            _toColorPrint.IsPrint = source.ColorPrint.IsPrint
            _toColorPrint.Limit = source.ColorPrint.Limit
            _toColorPrint = Nothing

            _toColorSend = _to.ColorSend
            _toColorSend.IsSend = source.ColorSend.IsSend
            _toColorSend = Nothing

            _toBoxNumberLimit = _to.BoxNumberLimit
            _toBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
            _toBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
            _toBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
            _toBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            _toBoxNumberLimit = Nothing

            '機能制限
            _frFunctionLimit = source.FunctionLimit
            'Print:FC又はPrintでカラー印刷を許可するならカラー印刷、BW印刷は有効/OFF無効
            If "All".Equals(_frFunctionLimit.EnableCopy2) OrElse "All".Equals(_frFunctionLimit.EnablePrintSend2) OrElse "All".Equals(_frFunctionLimit.EnablePrint2) Then
                ' An "All" in any of the copy, print-send or print strings wins over "BlackOnly"
                ' in another. For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All"
                ' enables both colour and black-and-white printing. String.Equals is ordinal and
                ' case-sensitive, and a Nothing field never matches.
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(_frFunctionLimit.EnableCopy2) OrElse "BlackOnly".Equals(_frFunctionLimit.EnablePrintSend2) OrElse "BlackOnly".Equals(_frFunctionLimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If
            'Send:FC又はScanでカラー送信を許可するならColorSend有効
            If "All".Equals(_frFunctionLimit.EnableFaxSend2) OrElse "All".Equals(_frFunctionLimit.EnableScan2) Then
                ' Colour sending depends only on the fax-send and scan strings; the copy and print
                ' strings play no part here.
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
            _frFunctionLimit = Nothing
            _to = Nothing
        End With
        Return dest
    End Function
    ''' <summary>
    ''' CTypeCounter変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
, ByRef dest As CTypeCounter _
) As CTypeCounter
        ' Copies counter type and count, creating dest when Nothing is passed; because dest is
        ' ByRef, a caller passing a variable sees it set to the new object.
        Dim _to As CTypeCounter
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If
        With dest
            _to = CType(dest, CTypeCounter)
            _to.CounterType = source.CounterType
            _to.Count = source.Count
            _to = Nothing
        End With
        Return dest
    End Function
    ''' <summary>
    ''' CSizeCounter変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
, ByRef dest As CSizeCounter _
) As CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, copying size code and count.
        Dim _to As CSizeCounter
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If
        With dest
            _to = CType(dest, CSizeCounter)
            _to.SizeCode = source.SizeCode
            _to.Count = source.Count
            _to = Nothing
        End With
        Return dest
    End Function
End Class
End Namespace
