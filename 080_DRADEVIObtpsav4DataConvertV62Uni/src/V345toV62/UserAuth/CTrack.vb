' Converts user-authentication track records (a track setting plus usage counters) from the V345
' data objects into the V62 data objects. CreateCollection builds a new V62 list, while
' MoveCollection writes converted items into entries of an existing V62 list. Both pass each item
' to ConvertItem, which rebuilds the setting through ConvertTrackSetting and copies the counters
' through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed unchanged
' down this chain and only changes how ConvertTrackSetting fills the V62 function limits. Every
' method is Shared and no state is kept between calls.
Option Strict Off
Option Explicit On
Imports DataObjectV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV62.UserAuth
Public Class CTrack

#Region "COLLECTION(ID指定あり)"

    ''' <summary>
    ''' コレクション変換（新規作成）
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.CTrackInfoCollection
        ' Each source item becomes a new V62 object because ConvertItem is given Nothing as its
        ' target; source order is kept, and a Nothing source item adds a Nothing entry.
        Dim dest As New DataObjectV62.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
            dest.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return dest
    End Function

    '*******************************************************************************
    ' 機能　：	機能プロファイル返却パラメータ（部門管理アカウントリスト）のコレクション変換
    ' 処理　：	コレクション内の全てのItemに対し、ConvertItemを行う
    '*******************************************************************************
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intCount As Integer
        Dim aintIndex() As Integer = Nothing
        intCount = 0
        Dim intItemCount As Integer = 0
        With destList
            ' A start index at or past the end of the target means no slot can be written, so 0 is
            ' returned without reading the source list.
            If intStartIndex >= .Count Then
                Return intItemCount
            End If

            '追加対象のインデックスリストアップ
            For i = intStartIndex To .Count - 1
                ' Only target entries from intStartIndex onward whose flag is Appended or
                ' Registered become slots; their indexes are collected in ascending order so
                ' source items can be matched to them by position.
                Select Case .Item(i).EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' 追加、変更の場合、配列を再宣言し追加、変更対象インデックスを配列要素に追加
                        ReDim Preserve aintIndex(intCount)
                        aintIndex(intCount) = i
                        intCount += 1
                    Case Else
                End Select
            Next

            If intCount > 0 Then
                ' Pairing is by position: the n-th source item flagged Appended, Registered or
                ' Deleted is written into the n-th collected slot, and conversion stops once every
                ' slot is filled. Example: slots {3,4} and source flags Normal, Deleted, Appended,
                ' Registered send Deleted to entry 3 and Appended to entry 4, skip the Registered
                ' item, and return 2.
                For Each itemSource As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                    Select Case itemSource.EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '新規・修正・削除はのみコピー対象とする
                            '（変換元のNORMALは変換先にコピーされている）
                            If intItemCount >= intCount Then Exit For
                            ' ConvertItem fills the existing target object in place, so its return
                            ' value is not needed here; it also overwrites that entry's EditFlag
                            ' with the mapped source flag.
                            ConvertItem(itemSource, destList.Item(aintIndex(intItemCount)), IsMonochrome)
                            intItemCount += 1
                        Case Else
                            '処理なし(NORMALの使用ユーザーのコピー(例：Address)を避ける)
                    End Select
                Next
            End If
        End With
        ' The result counts slots actually written, which is less than the number of slots when
        ' the source has fewer flagged items.
        Return intItemCount
    End Function

    '*******************************************************************************
    ' 機能　：	機能プロファイル返却パラメータ（部門管理アカウント）の変換元→先変換
    ' 処理　：	①変換先の初期化
    '           ②プロパティ単位の複写
    '           ③コレクション以外使用したオブジェクトの破棄
    '           ④変換先（機能プロファイル返却パラメータ（部門管理アカウント））を返却する
    '*******************************************************************************
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As DataObjectV62.Device.UserAuth.CTrackInfo, _
                                                 ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.CTrackInfo
        ' A missing source gives Nothing and leaves any given target untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new setting object, so a setting
            ' already on the target is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, the target's TrackCounter is left as it was;
            ' otherwise a new counter object replaces it, so no earlier counts remain.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV62.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim itemCount As Integer = 0
                    Dim itemSource As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
                    Dim itemTotalDest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

                    '総合カウンタ
                    .TotalCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five counter lists is rebuilt in source order, one converted
                    ' element per source element; an empty source list gives an empty target list.
                    For itemCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        itemSource = source.TrackCounter.TotalCounterList.Item(itemCount)
                        ' ConvertTypeCounter takes its target ByRef and stores the new object in
                        ' this variable, so it is reset to Nothing before every call; without
                        ' that, each later element would overwrite and re-add the same object.
                        itemTotalDest = Nothing
                        .TotalCounterList.Add(ConvertTypeCounter(itemSource, itemTotalDest))
                    Next

                    'コピーカウンタ
                    .CopyCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For itemCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        itemSource = source.TrackCounter.CopyCounterList.Item(itemCount)
                        itemTotalDest = Nothing
                        .CopyCounterList.Add(ConvertTypeCounter(itemSource, itemTotalDest))
                    Next

                    'プリントカウンタ
                    .PrintCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For itemCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        itemSource = source.TrackCounter.PrintCounterList.Item(itemCount)
                        itemTotalDest = Nothing
                        .PrintCounterList.Add(ConvertTypeCounter(itemSource, itemTotalDest))
                    Next

                    'スキャン/ファクスカウンタ
                    .ScanFaxCounterList = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection
                    For itemCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        itemSource = source.TrackCounter.ScanFaxCounterList.Item(itemCount)
                        itemTotalDest = Nothing
                        .ScanFaxCounterList.Add(ConvertTypeCounter(itemSource, itemTotalDest))
                    Next

                    '総ページ数カウンタ
                    .TotalSizeCounterList = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection
                    For itemCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(itemCount), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated from the V345 enumeration to the V62 one through the
            ' shared helper rather than copied as a value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' トラック情報
    ''' </summary>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
        ' The source and its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit parts
        ' are read without checks, so a Nothing source raises a NullReferenceException; the
        ' target's sub-objects are written in place, not replaced.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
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
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            With .ColorSend 'memo:is not movement.
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit 'memo:is not movement.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '▼▼▼20112.1追加　対象：#RQ-6
            With .FunctionLimit
                ' For a colour device, copy, scan and print become All whenever colour printing is
                ' allowed, BlackOnly when only black-and-white printing is, and Off when neither
                ' is; fax and print sending follow the colour-send flag. Example:
                ' ColorPrint.IsPrint False, BwPrint.IsPrint True and ColorSend.IsSend False give
                ' BlackOnly for all five.
                If Not IsMonochrome Then
                    If (source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (Not source.ColorPrint.IsPrint) AndAlso (source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint) AndAlso (Not source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device copy, print and print-send are always All, while scan
                    ' joins fax send in following the colour-send flag instead of the print flags.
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
            '▲▲▲

            With .CopyCustomPattern
                ' Both custom patterns are always disabled; no source value is read for them.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' カウンタ：タイプ別
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Only the counter type and count are copied; a given target is updated and returned,
            ' and a Nothing target is replaced by a new object that the caller sees through the
            ' ByRef argument.
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' カウンタ：総ページ数
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        ' Callers pass a literal Nothing, so each size entry gets a new object; the size code and
        ' count are copied unchanged.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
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
