' Converts user-tracking entries (settings plus usage counters) from v3 (V30) objects into v4
' (V53) objects, either into a new list or by overwriting chosen slots of an existing list.
' CreateCollection and MoveCollection both delegate each item to ConvertItem. ConvertItem builds
' the setting through ConvertTrackSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting also derives the v4
' function-limit strings from the v3 print and send permissions.
Imports SrcAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Common

Namespace V30toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Converts every source item with no filtering, yielding one destination item per source
        ''' item in the same order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection
            Dim destItem As DstAuth.CTrackInfoCollection = New DstAuth.CTrackInfoCollection

            For Each sourceItem As SrcAuth.CTrackInfo In sourceList
                destItem.Add(CTrack.ConvertItem(sourceItem, Nothing))
            Next

            Return destItem
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DstAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' i counts slots written and is returned; it starts at 0 as an Integer default.
            Dim i As Integer
            Dim j As Integer = 0
            Dim intIndexList() As Integer = Nothing
            Dim intIndex As Integer = 0

            'インデックス取得
            With destList
                ' Only runs when intStartIndex is at or before the last index; beyond it, nothing
                ' is written and 0 is returned.
                If (intStartIndex <= .Count - 1) Then

                    For j = intStartIndex To .Count - 1
                        ' Only slots flagged NotRegistered or Modified are collected. Example:
                        ' with intStartIndex 1 and slots 1..3 flagged Modified, Registered,
                        ' NotRegistered, the list becomes {1, 3}.
                        Select Case .Item(j).EditFlag
                            Case DstCommon.CEnumDefine.EEditFlag.NotRegistered     '元より存在せず（実機側初期値のみ）
                            Case DstCommon.CEnumDefine.EEditFlag.Modified          '元より存在（値に変更あり）
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve grows the index list by one per qualifying slot, keeping
                        ' earlier entries.
                        ReDim Preserve intIndexList(intIndex)
                        intIndexList(intIndex) = j
                        intIndex = intIndex + 1
                    Next

                    If (intIndex > 0) Then
                        ' The n-th qualifying source item overwrites the n-th collected slot.
                        ' The move stops once all collected slots are used.
                        For Each SubAuthItem As SrcAuth.CTrackInfo In sourceList
                            ' Source items with any other flag are skipped and do not use up a
                            ' slot.
                            Select Case SubAuthItem.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered,
                                     SrcCommon.CEnumDefine.EEditFlag.NotRegistered,
                                     SrcCommon.CEnumDefine.EEditFlag.Modified
                                    If i >= intIndex Then Exit For
                                    ' dest is taken ByVal by ConvertItem, but the object at the
                                    ' slot is filled in place, so the collection entry is updated.
                                    CTrack.ConvertItem(SubAuthItem, .Item(intIndexList(i)))
                                    i = i + 1
                            End Select
                        Next
                    End If

                End If
            End With

            Return i
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo

            ' A Nothing source yields Nothing, and dest is left untouched.
            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then dest = New DstAuth.CTrackInfo()

            With dest
                ' TrackSetting is always replaced by a newly built object, so nothing from the
                ' destination's earlier setting survives.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's existing TrackCounter is left
                ' as it was. Otherwise it is replaced wholesale, and every counter list is rebuilt
                ' from the source instead of merged.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DstParam.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        .TotalCounterList = New DstParam.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DstParam.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DstParam.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DstParam.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DstParam.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag instead of being copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting
            ' Copies the plain setting fields and then derives the function-limit strings, which
            ' are computed rather than copied.
            If (dest Is Nothing) Then dest = New DstParam.CTrackSetting()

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

                With .FunctionLimit

                    ' Colour printing decides the outcome: if colour is allowed, the result is
                    ' "All" whatever the monochrome flag is; monochrome only gives "BlackOnly";
                    ' neither gives "Off". Example: ColorPrint.IsPrint False with BwPrint.IsPrint
                    ' True sets copy, print-send and print to "BlackOnly".
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        ' カラープリント許可
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        ' モノクロプリント許可
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint) Then
                        ' カラープリント許可
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' プリント禁止
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax sending and scanning are never set to "Off": without colour send they
                    ' drop to "BlackOnly".
                    If (source.ColorSend.IsSend) Then
                        ' カラー送信許可
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        ' カラー送信禁止
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                With .CopyCustomPattern
                    ' Custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
            ' Copies counter type and count; a new object is created when none is passed and is
            ' also handed back through the ByRef parameter.
            If (dest Is Nothing) Then dest = New DstParam.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
            ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
            If (dest Is Nothing) Then dest = New DstParam.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
