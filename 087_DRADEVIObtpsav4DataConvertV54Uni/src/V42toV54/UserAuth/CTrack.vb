' Converts V42 track records, with their settings and page counters, into V54 track records.
' CreateCollection builds a new V54 collection with one converted entry per source item.
' MoveCollection instead writes converted source items over chosen items of an existing V54
' collection, in place. Both go through ConvertItem, which rebuilds the setting with
' ConvertTrackSetting and each counter list with ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag is passed down unchanged and only changes how ConvertTrackSetting fills the
' V54 function limits from the V42 print and send switches.
Imports V42UserAuth = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports V54UserAuth = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports V42Param = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports V54Param = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V42toV54.Common

Namespace V42toV54.UserAuth
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    '''     CTrackInfo型のコレクションを返す
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>CTrackInfoCollection型のコレクションオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V42UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V54UserAuth.CTrackInfoCollection
        Dim destList As New V54UserAuth.CTrackInfoCollection
        Dim sourceItem As V42UserAuth.CTrackInfo
        For Each sourceItem In sourceList
            ' Nothing is passed as the target, so every entry is a new V54 object; a Nothing
            ' source item adds a Nothing entry, because ConvertItem returns Nothing for it.
            destList.Add(CTrack.ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 指定したディスティネーションコレクションの末尾に要素を追加するメソッド
    ''' </summary>
    ''' <param name="sourceList">ソースコレクション</param>
    ''' <param name="destList">ディスティネーション</param>
    ''' <param name="intStartIndex">コピー開始インデックス</param>
    ''' <returns>コピーしたアイテムの数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V42UserAuth.CTrackInfoCollection, ByRef destList As V54UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' Works in two passes. The first records in intArray the destination indices from
        ' intStartIndex onward whose flag is Modified or Appended. The second converts source
        ' items flagged Registered, Appended or Modified over those slots in order. Example:
        ' destination flags from index 2 are Modified, Registered, Appended, so intArray is {2,
        ' 4}. Source flags Deleted, Registered, Appended, Modified put the Registered item into
        ' slot 2 and the Appended item into slot 4, then stop at the Modified item, returning 2.
        Dim i As Integer
        Dim intWriteIndex As Integer = 0
        Dim intArray() As Integer = Nothing
        Dim intDestArray As Integer = 0
        Dim sourceItem As V42UserAuth.CTrackInfo

        With destList
            '設定されていないインデックスを検索
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' The empty Case branches let Modified and Appended fall through to the
                    ' recording step; every other flag skips the index.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per recorded index, so intWriteIndex is both
                    ' the next write position and the number of usable slots.
                    ReDim Preserve intArray(intWriteIndex)
                    intArray(intWriteIndex) = i
                    intWriteIndex = intWriteIndex + 1
                Next

                'コレクションに値を設定
                If intWriteIndex > 0 Then
                    ' Source items are matched to slots strictly in order: the nth qualifying
                    ' source item goes to the nth recorded index.
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Once every recorded slot is used, the remaining source items are
                                ' ignored, so the return value never exceeds the number of slots.
                                If intDestArray >= intWriteIndex Then Exit For
                                ' The destination item is converted in place. Its flag is replaced
                                ' by the mapped source flag and its TrackSetting by a new object,
                                ' while its position in destList stays the same.
                                CTrack.ConvertItem(sourceItem, .Item(intArray(intDestArray)), IsMonochrome)
                                intDestArray = intDestArray + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
        End With

        ' Counts the converted items; it stays 0 when there is no slot or no qualifying source
        ' item.
        Return intDestArray
    End Function
#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new CTrackInfo when dest
    ''' is Nothing, and returns that same object; filling a supplied dest is how MoveCollection
    ''' overwrites its slots.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V42UserAuth.CTrackInfo, ByVal dest As V54UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As V54UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V54UserAuth.CTrackInfo
        End If

        ' フィールドへ値を格納
        Dim i As Integer
        ' TrackSetting is always rebuilt into a new object, because Nothing is passed as its
        ' target.
        With dest
            '=================================================
            '--- TrackSetting
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, _
                                                       IsMonochorme)

            '=================================================
            '--- TrackCounter
            If source.TrackCounter IsNot Nothing Then
                ' A new counter replaces any counter already in dest; when the source has no
                ' counter, dest keeps the one it had.
                .TrackCounter = New V54Param.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is created anew and filled in source order, so the V54
                    ' lists hold exactly the converted V42 entries and nothing from an earlier
                    ' dest.
                    .TotalCounterList = New V54Param.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                            CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New V54Param.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New V54Param.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New V54Param.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New V54Param.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If
            '=================================================
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    '''     CTrackSettingのコンバータ
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後のデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As V42Param.CTrackSetting, ByRef dest As V54Param.CTrackSetting, ByVal IsMonochrome As Boolean) As V54Param.CTrackSetting
        ' Fills dest, creating it first when it is Nothing; because dest is ByRef, a newly created
        ' object also reaches the caller's variable. The source and its TotalPrint, BwPrint,
        ' ColorPrint, ColorSend and BoxNumberLimit members are read without null checks, so all of
        ' them must be set.
        If dest Is Nothing Then
            dest = New V54Param.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            '-------------------------------------------------
            '--- TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '-------------------------------------------------
            '--- BWPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            '-------------------------------------------------
            '--- ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            '-------------------------------------------------
            '--- ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '-------------------------------------------------
            '--- BoxNameberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit          '15-05-17
                ' In colour mode the copy, scan and print switches follow the V42 print flags, and
                ' fax send and print send follow colour send. In monochrome mode print send joins
                ' the print group and scan joins the send group.
                If IsMonochrome = False Then
                    '-------------------------------------------------
                    '--- EnableCopy / EnableScan / EnablePrint
                    'あり、なし、あり、なし以外
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso _
                                                   source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso _
                                                   source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    '-------------------------------------------------
                    '--- EnableFaxSend / EnableSendPrint
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    '-------------------------------------------------
                    '--- EnableCopy / EnableSendPrint / EnablePrint
                    If source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    '-------------------------------------------------
                    '--- EnableFaxSend / EnableScan
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            '------------------------------------------------------------ (vx.xx_A)
            With .CopyCustomPattern
                ' Both custom patterns are disabled on every conversion, and no source value is
                ' read for them.
                .IsEnable = False
            End With

            '------------------------------------------------------------ (vx.xx_A)
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    '''     TypeCounterのコンバータ
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後のデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V42Param.CTypeCounter, ByRef dest As V54Param.CTypeCounter) As V54Param.CTypeCounter
        ' Creates dest when it is Nothing, copies the counter type and count, and returns dest;
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New V54Param.CTypeCounter
        End If

        'フィールドへ値を格納
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    '''     SizeCounterのコンバータ
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後のデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V42Param.CSizeCounter, ByRef dest As V54Param.CSizeCounter) As V54Param.CSizeCounter
        ' Same pattern as ConvertTypeCounter, copying the size code and count; source must not be
        ' Nothing.
        If dest Is Nothing Then
            dest = New V54Param.CSizeCounter
        End If

        'フィールドへ値を格納
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
