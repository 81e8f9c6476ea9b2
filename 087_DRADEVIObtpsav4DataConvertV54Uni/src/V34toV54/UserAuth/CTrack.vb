' Converts track entries from the V34 user-authentication data objects into the V54 ones, either
' by building a new V54 collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both hand each source entry to ConvertItem. ConvertItem
' fills one V54 entry, using ConvertTrackSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for each counter. MoveCollection first records which destination slots may be
' overwritten, then writes qualifying source entries into them in order. All members are shared,
' so no state is kept between calls.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V34toV54.Common

Namespace V34toV54.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <returns>コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            ' Each result entry is a new V54 object, because ConvertItem is given Nothing as its
            ' target; an empty source gives an empty collection.
            Dim retCollection As New DataObjectV54.Device.UserAuth.CTrackInfoCollection()

            ' A Nothing source entry makes ConvertItem return Nothing, and that Nothing is added
            ' as it is, so the result keeps the source's length and order.
            For Each item As DataObjectV34.Device.UserAuth.CTrackInfo In sourceList
                '要素の情報をコピー
                retCollection.Add(ConvertItem(item, Nothing))
            Next

            Return retCollection
        End Function

        ''' <summary>
        ''' コレクションの要素コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">インデックス</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The work runs in two passes: first the indices of destination entries that may be
            ' overwritten go into intIndex, then source entries are converted into those entries
            ' one by one. Example: from intStartIndex 2, destination flags NotRegistered,
            ' Registered, Deleted and NotRegistered at indices 2 to 5 give intIndex = {2, 4, 5}.
            ' Four Registered source entries then fill indices 2, 4 and 5, the fourth is left out,
            ' and 3 is returned.
            Dim i As Integer
            'インデックス
            Dim intIndex As Integer() = Nothing

            'インデックス数
            Dim intIndexCount As Integer = 0

            'カウンタ
            Dim intCount As Integer = 0

            ' Nothing is scanned or copied unless the start index is at or below the last index
            ' of the destination; otherwise 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                'インデックスの設定
                For i = intStartIndex To destList.Count - 1
                    ' Only slots whose V54 flag is NotRegistered or Deleted are taken. The empty
                    ' Case branches fall through to the recording code below, while every other
                    ' flag skips the slot.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted

                        Case Else
                            Continue For
                    End Select

                    'インデックス数を増やす
                    ReDim Preserve intIndex(intIndexCount)
                    'インデックスの設定
                    intIndex(intIndexCount) = i
                    ' intIndexCount is both the number of recorded slots and the next free
                    ' position in intIndex, which ReDim Preserve grows by one element for each
                    ' recorded slot.
                    intIndexCount += 1

                Next

                '設定箇所があればコピー
                If 0 < intIndexCount Then
                    ' Reached only when at least one slot was found; otherwise intIndex would
                    ' still be Nothing here.
                    Dim obj As DataObjectV34.Device.UserAuth.CTrackInfo
                    For Each obj In sourceList
                        ' Source entries flagged Registered, NotRegistered or Deleted are copied,
                        ' and any other flag is skipped without using a slot. Source order decides
                        ' which entry lands in which slot.
                        Select Case obj.EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' intCount indexes the collected slot list directly, so the copy
                                ' stops once the free slots are used up.
                                If intCount >= intIndexCount Then Exit For
                                ' The existing destination element is passed in, so ConvertItem
                                ' fills it in place and the returned reference is not needed; only
                                ' the elements of destList change.
                                ConvertItem(obj, destList.Item(intIndex(intCount)))
                                intCount += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If

            End If

            ' This is the number of entries written: at most the number of recorded slots, and 0
            ' when intStartIndex is past the end or no slot qualifies.
            Return intCount
        End Function

        ''' <summary>
        ''' コレクション要素の生成
        ''' </summary>
        ''' <param name="source">コピー元要素</param>
        ''' <param name="dest">コピー先要素</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV54.Device.UserAuth.CTrackInfo) As DataObjectV54.Device.UserAuth.CTrackInfo
            ' A Nothing source creates and changes nothing.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When an existing dest is given, as MoveCollection does, its fields are overwritten
            ' in place, and any field not set below keeps its earlier value.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CTrackInfo()
            End If

            Dim ii As Integer

            With dest
                ' TrackSetting is always replaced by a newly built object, because Nothing is
                ' passed as the target; dest's old settings object is not reused.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, dest's TrackCounter is left unchanged; otherwise a new
                ' counter replaces it, so old counter values are never merged in.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ii = 0
                        ' Each of the five counter lists is rebuilt from scratch and copied
                        ' element by element in source order; an empty source list gives an empty
                        ' V54 list.
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(ii), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(ii), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(ii), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(ii), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(ii), Nothing))
                        Next
                    End With

                End If

                ' The V34 flag is mapped to the separate V54 enum through CCommon.GetEditFlag
                ' rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' コレクション要素の生成
        ''' </summary>
        ''' <param name="source">コピー元要素</param>
        ''' <param name="dest">コピー先要素</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a Nothing variable passed by a caller receives the new object;
            ' ConvertItem passes Nothing and uses the return value instead.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' Nested objects such as TotalPrint, BwPrint and FunctionLimit are written into, not
            ' created, so they must already exist on dest; source and its nested objects must not
            ' be Nothing.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'ジョブ制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロコピー/プリント
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'フルカラープリント
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'フルカラー送信/保存
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックス保存/取出制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'カラー/モノクロ制限
                With .FunctionLimit
                    ' Copy and print levels follow one rule. Colour printing allowed gives All;
                    ' otherwise black-and-white printing allowed gives BlackOnly; otherwise Off.
                    ' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' BlackOnly, while ColorPrint.IsPrint True gives All whatever BwPrint says.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and scan depend only on ColorSend.IsSend and never become Off: True
                    ' gives All, False gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                'ユーザーボックスコピーパターン
                With .CopyCustomPattern
                    ' Both custom patterns are switched off on every conversion, whatever dest
                    ' held before.
                    .IsEnable = False
                End With
                'ユーザーボックススキャンパターン
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' コレクション要素の生成
        ''' </summary>
        ''' <param name="source">コピー元要素</param>
        ''' <param name="dest">コピー先要素</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and count are copied. source must not be Nothing, and a
            ' supplied dest is overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' コレクション要素の生成
        ''' </summary>
        ''' <param name="source">コピー元要素</param>
        ''' <param name="dest">コピー先要素</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, copying the size code and count.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
