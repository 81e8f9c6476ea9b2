' Converts user-authentication tracking records from the V41 data model into the V66 model, either
' into a new collection or by overwriting chosen entries of an existing V66 collection.
' CreateCollection and MoveCollection both convert each record through ConvertItem, which builds
' the setting with ConvertTrackSetting and each counter with ConvertTypeCounter or
' ConvertSizeCounter. ConvertTrackSetting also derives the V66 function-limit strings from the V41
' print and send flags. Every member is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V41toV66.Common

Namespace V41toV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' コレクション(作り直し)
    ''' </summary>
    ''' <param name="sourceList">変換されるデータ</param>
    ''' <returns>変換されたデータ</returns>
    ''' <remarks></remarks>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
        ' Each source item is converted with a Nothing target, so every entry is a new V66 object,
        ' in source order; a Nothing source item is added as a Nothing entry.
        Dim lstReturn As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
        For Each val As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
            lstReturn.Add(ConvertItem(val, Nothing))
        Next
        Return lstReturn
    End Function
    ''' <summary>
    ''' コレクション
    ''' </summary>
    ''' <param name="sourceList">変換するコレクション(機能制限関連)</param>
    ''' <param name="destList">変換先のコレクション(DVの機能制限関連)</param>
    ''' <param name="intStartIndex">移動を開始するインデックス</param>
    ''' <returns>正常に移動できた数</returns>
    ''' <remarks></remarks>
    Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intLoopCnt1 As Integer
        Dim arrChangeCtl() As Integer = Nothing

        Dim intRetryCnt As Integer = 0                                                  'リトライ回数
        Dim intChangeCount As Integer = 0

        With destList
            ' This also covers an empty destList, where Count - 1 is -1, so any start index of 0
            ' or more returns 0 without reading sourceList.
            If intStartIndex > .Count - 1 Then
                '指定されたインデックスがコレクションの数以上だったらエラー
                Return 0
            End If

            '変更されたCtlのみ、処理可能な状態の番号にする
            For intLoopCnt1 = intStartIndex To .Count - 1
                Select Case .Item(intLoopCnt1).EditFlag
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The array grows by one per match, so it holds the matching dest indices
                        ' in ascending order; e.g. with start index 1 and only items 1 and 3
                        ' flagged Modified or Appended, arrChangeCtl becomes {1, 3} and
                        ' intChangeCount 2.
                        ReDim Preserve arrChangeCtl(intChangeCount)
                        arrChangeCtl(intChangeCount) = intLoopCnt1
                        intChangeCount += 1
                End Select
            Next

            ' With no matching dest slots the source list is never read and 0 is returned.
            If intChangeCount > 0 Then
                For Each vCtl As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                    Select Case vCtl.EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Each source item that is Added, None or Deleted overwrites the next
                            ' collected slot, in collection order; source items flagged Modified
                            ' use no slot. Once every slot is filled, the remaining items are not
                            ' moved.
                            If intRetryCnt >= intChangeCount Then Exit For
                            ' The existing dest object is updated in place rather than replaced;
                            ' e.g. slots {1, 3} and source flags Registered, Modified, Deleted,
                            ' Appended put the first item in slot 1 and the third in slot 3, and
                            ' the loop exits at the fourth with intRetryCnt 2.
                            ConvertItem(vCtl, .Item(arrChangeCtl(intRetryCnt)))
                            intRetryCnt += 1
                    End Select
                Next
            End If

        End With

        ' The count is at most the number of collected slots and at most the number of source
        ' items with an eligible flag.
        Return intRetryCnt
    End Function

    ''' <summary>
    ''' アイテム
    ''' </summary>
    ''' <param name="source">変換するデータ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換されたデータ</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo) As DataObjectV66.Device.UserAuth.CTrackInfo
        ' A Nothing dest makes a new object; a given dest is filled in place and also returned.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo

        Dim lngLoopCnt1 As Integer
        With dest
            ' The setting is always a newly built object, so a dest passed in loses its previous
            ' TrackSetting instead of having it updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, a given dest keeps whatever TrackCounter it already
            ' had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    lngLoopCnt1 = 0
                    ' Each counter list is rebuilt from scratch, so entries already in a reused
                    ' dest never mix with the converted ones.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For lngLoopCnt1 = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(lngLoopCnt1), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For lngLoopCnt1 = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(lngLoopCnt1), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For lngLoopCnt1 = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(lngLoopCnt1), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For lngLoopCnt1 = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(lngLoopCnt1), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For lngLoopCnt1 = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(lngLoopCnt1), Nothing))
                    Next
                End With
            End If

            ' The flag is mapped through CCommon, so in MoveCollection the overwritten slot takes
            ' the converted source flag, not its old Modified or Appended state.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source is dereferenced without a check, so it must not be Nothing; the nested objects of
    ''' dest (TotalPrint, BwPrint, FunctionLimit and the others) are written into rather than
    ''' created, so they must already exist on it.
    ''' </summary>
    Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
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
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ' Whenever colour printing is allowed all three print strings become "All", whatever
            ' the black-and-white flag says; only black-and-white gives "BlackOnly", and neither
            ' gives "Off". Scan and fax sending never become "Off": they are "All" when colour
            ' sending is allowed and "BlackOnly" otherwise.
            With .FunctionLimit
                'プリントの色
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                'Send Scanの色
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' These patterns are disabled on every conversion, whatever the source held.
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
    ''' dest is ByRef, so a caller's Nothing variable is set to the new object; ConvertItem passes a
    ''' literal Nothing and uses only the return value.
    ''' </summary>
    Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Works like ConvertTypeCounter, copying the size code and count into a given or new V66 size
    ''' counter.
    ''' </summary>
    Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
