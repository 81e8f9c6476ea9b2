' Converts department-tracking records from V345 to V54, either by building a new V54 collection
' or by writing into chosen entries of an existing one. Both collection paths go through
' ConvertItem. ConvertItem rebuilds the track settings through ConvertTrackSetting and, when the
' source has counters, rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag is passed down unchanged and is read only in
' ConvertTrackSetting. MoveCollection pairs source and destination entries by their edit flags and
' returns how many entries it filled.
Imports System.Linq
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V345toV54.UserAuth
''' <summary>
''' Converts department-tracking records from the V345 objects to the V54 objects. The monochrome
''' flag decides how the old print and send rights become the new function limits.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' 指定された元のリストをオプション追加or属性コード除去処理して、
    ''' 新しいオブジェクトを生成して返します。
    ''' </summary>
    ''' <param name="sourceList">変換元のリスト</param>
    ''' <param name="IsMonochrome">モノクロかどうかのフラグtrue：モノクロ false：カラー</param>
    ''' <returns>生成されたオブジェクト</returns>
    Public Shared Function CreateCollection( _
            ByVal sourceList As CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) _
            As V54.Device.UserAuth.CTrackInfoCollection

        'オプション追加後のリスト
        Dim ret As New V54.Device.UserAuth.CTrackInfoCollection()

        ' Passing Nothing as the destination makes ConvertItem create a fresh object. A Nothing
        ' entry in sourceList becomes a Nothing entry in the result.
        Dim TrackInfo As CTrackInfo
        ' Each entry becomes a new V54 object, in source order, so the result has the same count
        ' as sourceList.
        For Each TrackInfo In sourceList
            'キー項目をコピーする
            ret.Add(ConvertItem(TrackInfo, Nothing, IsMonochrome))
        Next

        Return ret
    End Function

    ''' <summary>
    ''' 指定された元のリストをオプション追加or属性コード除去処理して、
    ''' 既存のオブジェクトに移し変えます。
    ''' 移し変えた件数が返されます。
    ''' </summary>
    ''' <param name="sourceList">変換元のリスト</param>
    ''' <param name="destList">変換後のリスト</param>
    ''' <param name="intStartIndex">移し変え先の開始インデックス</param>
    ''' <param name="IsMonochrome">モノクロかどうかのフラグtrue：モノクロ false：カラー</param>
    ''' <returns>移し変えた件数</returns>
    ''' <remarks>移し変え先に指定した開始インデックス以降に対象のオブジェクトがない場合、0が返されます。</remarks>
    Public Shared Function MoveCollection( _
            ByVal sourceList As CTrackInfoCollection, _
            ByRef destList As V54.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) _
            As Integer

        ' The n-th source entry flagged Delete, NoTarget or Change is written into the n-th
        ' destination entry flagged Add or Change at or after intStartIndex. Source entries
        ' flagged Add are skipped and never consume a slot. The move stops once these slots are
        ' used.
        Dim intDestIdxList() As Integer = Nothing       ' 追加or修正する項目のインデックス一覧 
        ' Example: destination flags [Registered, Appended, Modified, Appended] with intStartIndex
        ' 1 give slot indexes {1, 2, 3}. Source flags [Appended, Deleted, Modified, Registered,
        ' Modified] then fill slot 1 from the Deleted entry, slot 2 from the Modified entry and
        ' slot 3 from the Registered entry. The last Modified entry stops the loop, so 3 is
        ' returned.
        Dim intIdx As Integer = 0                       '   〃          の配列のインデックス
        Dim intCnt As Integer = 0                       ' 移し換えた件数
        Dim Work As CTrackInfo
        Dim i As Integer
        ' destList is ByRef but is never reassigned; only its existing items change. An empty
        ' destList, or an intStartIndex past the last index, skips everything and returns 0.
        With destList
            ' 移し変え先が存在する場合
            If intStartIndex <= .Count - 1 Then
                ' 該当する項目を抽出する
                For i = intStartIndex To .Count - 1
                    ' 移し変え先が追加or修正の場合
                    Select Case .Item(i).EditFlag
                        Case V54.Device.Common.CEnumDefine.EEditFlag.Appended, V54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 追加or修正する項目のインデックス一覧に追加する
                            ReDim Preserve intDestIdxList(intIdx)
                            intDestIdxList(intIdx) = i
                            intIdx += 1

                    End Select
                Next i

                ' コピーする必要がある場合
                If intIdx > 0 Then
                    For Each Work In sourceList
                        Select Case Work.EditFlag
                            ' 有効なデータの場合
                            Case V345.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    V345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    V345.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 追加or修正する
                                If intCnt >= intIdx Then Exit For
                                ' ConvertItem is given a non-Nothing destination, so it writes
                                ' into that existing object in place and its return value can be
                                ' ignored here.
                                ConvertItem(Work, .Item(intDestIdxList(intCnt)), IsMonochrome)
                                intCnt += 1
                        End Select
                    Next
                End If

            End If

        End With

        Return intCnt
    End Function

    ''' <summary>
    ''' 指定された元のオブジェクトをオプション追加or属性コード除去処理して、
    ''' 既存のオブジェクトに移し変えます。
    ''' 既存のオブジェクトがNothingの場合、新しく生成して返します。
    ''' 変換元のオブジェクトがNothingの場合、Nothingが返されます。
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <param name="dest">既存のオブジェクト</param>
    ''' <returns>オプション追加後のオブジェクト</returns>
    Public Shared Function ConvertItem( _
            ByVal source As CTrackInfo, _
            ByVal dest As V54.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) _
            As V54.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V54.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' TrackSetting is always replaced by a newly built object, because Nothing is passed
            ' as its destination; whatever dest held before is discarded.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counters, dest keeps whatever TrackCounter it already had.
            ' When it has them, a new TrackCounter is built and each of its five lists is filled
            ' from scratch in source order.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New V54.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    .TotalCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New V54.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated through CCommon.GetEditFlag rather than copied, because
            ' the V345 and V54 flags are different enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the V345 track settings into dest, creating dest when it is Nothing; since dest is
    ''' ByRef, a newly created object also reaches the caller's variable. Nested settings such as
    ''' TotalPrint and FunctionLimit are written into, not created, so they must already exist on
    ''' dest. Limit and send values are copied unchanged, the function limits are derived from them,
    ''' and both custom patterns are always switched off.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V345.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As V54.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As V54.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New V54.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'Total印刷枚数制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'B/W印刷枚数制限
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'COLOR印刷枚数制限
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'COLOR送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'ボックス外送信制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                ' On a colour device, copy, scan and print are "All" whenever colour printing is
                ' allowed, regardless of the B/W flag. They are "BlackOnly" when only B/W printing
                ' is allowed, and "Off" when neither is. Example: ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True gives "BlackOnly" for all three.
                If Not IsMonochrome Then
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send never become "Off" here: they are "All" when colour
                    ' sending is allowed and "BlackOnly" when it is not.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print send are always "All",
                    ' whatever the source print flags say. Only fax send and scan follow
                    ' ColorSend.IsSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Both custom patterns are disabled unconditionally; the source contributes nothing to
            ' them.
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
    ''' Copies the counter type and count into dest, creating dest when it is Nothing; because dest
    ''' is ByRef, a created object also reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V345.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V54.Device.UserAuth.Parameter.CTypeCounter) As V54.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New V54.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, but for counters keyed by size code.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V345.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V54.Device.UserAuth.Parameter.CSizeCounter) As V54.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New V54.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
