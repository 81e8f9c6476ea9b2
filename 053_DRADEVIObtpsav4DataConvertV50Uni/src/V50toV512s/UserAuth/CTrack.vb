' Converts user tracking records from the V50 data-object model to the V512s model, either by
' building a new V512s collection or by overwriting existing V512s entries in place. Both
' collection routines hand each record to ConvertItem. ConvertItem rebuilds the track setting
' through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. ConvertTrackSetting derives the V512s print and colour-send permissions from
' the V50 function-limit strings instead of copying them. All members are Shared and keep no state
' between calls.
Namespace V50toV512s.UserAuth
    Public Class CTrack

#Region "*** コレクションの生成 ***"
        ''' <summary>
        ''' コレクション生成処理を行う
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>生成されたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) _
                                                                        As DataObjectV512s.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV512s.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV50.Device.UserAuth.CTrackInfo _
                    In sourceList
                ' Each source item produces one entry, in source order; a Nothing source item adds
                ' a Nothing entry, because ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function
#End Region

#Region "*** コレクションの移送 ***"
        ''' <summary>
        ''' コレクションの移送処理を行います
        ''' </summary>
        ''' <param name="sourceList">移送元のコレクション</param>
        ''' <param name="destList">移送先のコレクション</param>
        ''' <param name="intStartIndex">移送先の開始インデックス</param>
        ''' <returns>移送した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            Dim intCount As Integer
            ' Starts as Nothing and grows by one slot per matching target, so after the scan it
            ' holds exactly intFindCount destination indices in ascending order.
            Dim intConvertIndex() As Integer = Nothing

            Dim intFindCount As Integer = 0
            Dim intConvertCount As Integer = 0

            With destList

                ' Nothing is transferred unless intStartIndex is within destList.
                If (intStartIndex < .Count) Then
                    ' Example: with five items, intStartIndex 2, and only items 2 and 4 flagged
                    ' Appended or Modified, intConvertIndex becomes {2, 4} and intFindCount
                    ' becomes 2.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag()
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' ReDim Preserve keeps the indices already collected while adding
                                ' room for one more.
                                ReDim Preserve intConvertIndex(intFindCount)
                                intConvertIndex(intFindCount) = intIndex
                                intFindCount = intFindCount + 1

                            Case Else
                                ' 何もしない

                        End Select
                    Next

                    ' With no Appended or Modified targets, intConvertCount stays 0 and 0 is
                    ' returned.
                    If (intFindCount > 0) Then

                        ' 指定された数の要素を移送する
                        For Each source As DataObjectV50.Device.UserAuth.CTrackInfo _
                                In sourceList
                            ' Each NONE, ADD or MODIFY source fills the next collected position in
                            ' order; once every collected position is filled, the transfer stops.
                            Select Case source.EditFlag()
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Checked before converting, so intConvertIndex is never read
                                    ' past its last slot; continuing the example, the third
                                    ' eligible source ends the loop and 2 is returned.
                                    If (intConvertCount >= intFindCount) Then
                                        Exit For
                                    End If
                                    ' ConvertItem overwrites the existing destination object in
                                    ' place, so its return value is not needed and the item keeps
                                    ' its position in destList.
                                    Call ConvertItem(source, .Item(intConvertIndex(intConvertCount)))
                                    intConvertCount = intConvertCount + 1

                                Case Else
                                    ' 何もしない

                            End Select
                        Next

                    End If
                End If

            End With

            ' 移送した件数を返す
            Return intConvertCount

        End Function
#End Region

#Region "*** コンバート処理 ***"
        ''' <summary>
        ''' 各内部クラスへの的確な処理を行います
        ''' </summary>
        ''' <param name="source">移送元のオブジェクト</param>
        ''' <param name="dest">移送先のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV512s.Device.UserAuth.CTrackInfo) As DataObjectV512s.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' A Nothing source produces Nothing, and any supplied dest is left untouched.
            If (source Is Nothing) Then
                Return Nothing

            End If

            If (dest Is Nothing) Then
                ' Only a fresh object is built here; when MoveCollection passes an existing item,
                ' that same object is updated.
                dest = New DataObjectV512s.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so dest's
                ' previous TrackSetting is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is left as it was, whether
                ' from the constructor or from an earlier conversion.
                If (Not (source.TrackCounter Is Nothing)) Then
                    .TrackCounter = New DataObjectV512s.Device.UserAuth.Parameter.CTrackCounter()

                    With dest.TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is recreated before filling, so entries from a reused
                        ' dest never mix with the converted ones.
                        .TotalCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' For an empty source list Count - 1 is -1, so the loop body never runs
                        ' and the new list stays empty.
                        For i = 0 To CType(source.TrackCounter.TotalCounterList.Count - 1, Integer)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To CType(source.TrackCounter.CopyCounterList.Count - 1, Integer)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To CType(source.TrackCounter.PrintCounterList.Count - 1, Integer)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To CType(source.TrackCounter.ScanFaxCounterList.Count - 1, Integer)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To CType(source.TrackCounter.TotalSizeCounterList.Count - 1, Integer)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The V50 and V512s models use separate EEditFlag enums, so the flag goes through
                ' Common.CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 個人情報の基本設定をコンバートする
        ''' </summary>
        ''' <param name="source">移送元のオブジェクト</param>
        ''' <param name="dest">移送先のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting
            ' String.Equals compares ordinally and case-sensitively, and an EnableXxx2 value of
            ' Nothing never equals either constant.
            Const ALL As String = "All"
            Const BLACK_ONLY As String = "BlackOnly"

            ' Because dest is ByRef, a caller variable holding Nothing receives the new object as
            ' well as the return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested groups are written member by member rather than replaced, so they
                ' must already exist on dest.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' Both IsPrint values copied here are overwritten by the function-limit block
                    ' below; only the Limit and IsLimitOn values survive.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    ' Also overwritten by the fax and print-send check below.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' The order of the tests gives "All" priority: if EnableCopy2 is "BlackOnly" but
                ' EnableScan2 is "All", the first branch applies and colour printing is allowed.
                With source.FunctionLimit
                    ' --- コピー・スキャン・プリントが[フルカラーのみ]か?
                    If (ALL.Equals(.EnableCopy2) OrElse _
                        ALL.Equals(.EnableScan2) OrElse _
                        ALL.Equals(.EnablePrint2)) Then

                        ' Any of copy, scan or print being "All" enables both colour and
                        ' black-and-white printing.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    ElseIf (BLACK_ONLY.Equals(.EnableCopy2) OrElse _
                        BLACK_ONLY.Equals(.EnableScan2) OrElse _
                        BLACK_ONLY.Equals(.EnablePrint2)) Then

                        ' With no "All" but at least one "BlackOnly", only black-and-white
                        ' printing stays enabled.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True

                    Else
                        ' Any other combination, including all three being Nothing, disables both
                        ' kinds of printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False

                    End If

                    ' --- FAX送信・プリント送信が[フルカラーのみ]か?
                    If (ALL.Equals(.EnableFaxSend2) OrElse _
                        ALL.Equals(.EnablePrintSend2)) Then

                        ' Only "All" on fax send or print send allows colour sending; "BlackOnly"
                        ' or anything else turns it off.
                        dest.ColorSend.IsSend = True

                    Else
                        dest.ColorSend.IsSend = False

                    End If
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 機能カウンタをコンバートする
        ''' </summary>
        ''' <param name="source">移送元のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            ' As with the other converters, the source is assumed non-Nothing, since its members
            ' are read without a check.
            If (dest Is Nothing) Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Type and count are copied unchanged, so the list keeps the source's order and
                ' values one for one.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウントをコンバートする
        ''' </summary>
        ''' <param name="source">移送元のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Size code and count are copied unchanged, so each size entry keeps its source
                ' values.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region
    End Class
End Namespace
