' Converts user-authentication track data, meaning track settings and usage counters, from the v34
' data objects into v53 objects. CreateCollection converts every source item into a new
' collection. MoveCollection overwrites the v53 entries flagged Appended or Modified from a start
' index, pairing them with source items by position. ConvertItem rebuilds the track setting
' through ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter. ConvertTrackSetting also derives the v53 function-limit settings from the
' v34 print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.UserAuth
    Public Class CTrack
    #Region "本体：トラック"

        ''' <summary>
        ''' Unlike the address converter, this applies no filter: every source item is converted, in
        ''' order. A Nothing item becomes a Nothing entry, because ConvertItem returns Nothing for
        ''' it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' intCount starts at 0 by default and serves both as the cursor into the recorded
        ''' destination indexes and as the return value, which is the number of entries overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            Dim i As Integer
            Dim intEditDestIndex As Integer() = Nothing
            Dim intEditDestIndexCount As Integer = 0

            ' The scan runs only when intStartIndex is at or below the last index. With
            ' destList.Count of 5, start 3 scans indexes 3 and 4, start 4 scans index 4, and
            ' start 5 scans nothing and the function returns 0.
            If intStartIndex <= destList.Count - 1 Then
                '今回追加分のコレクションをチェックし、編集フラグがADDとEDITのみのInfoのindexを取得
                For i = intStartIndex To destList.Count - 1
                    'EDITFLAG="ADD,EDIT"の場合
                    Select Case destList.Item(i).EditFlag
                        ' Only Appended and Modified destination entries are collected here.
                        ' Entries with other flags, such as Deleted, are never overwritten by this
                        ' method.
                        Case V53.Device.Common.CEnumDefine.EEditFlag.Appended, V53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intEditDestIndex(intEditDestIndexCount)
                            intEditDestIndex(intEditDestIndexCount) = i
                            intEditDestIndexCount = intEditDestIndexCount + 1
                    End Select
                Next

                'EDITFLAG,IDで更新するコレクションのインデックスを指定して解析
                If intEditDestIndexCount > 0 Then
                    ' Source items flagged None, Add or Edit are matched to the collected
                    ' destination indexes by position, so the k-th such source item updates the
                    ' k-th Add/Edit entry. If there are more of these source items than collected
                    ' indexes, the move stops once the indexes are used.
                    For Each sourceItem As CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Example: recorded indexes {2, 4} and source flags Registered,
                            ' Deleted, Appended. The Registered item updates index 2, the Deleted
                            ' item is skipped, and the Appended item updates index 4, so the
                            ' function returns 2.
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                'EDITFLAG = "NONE", "Add", "Edit"の場合
                                '情報を更新
                                If intCount >= intEditDestIndexCount Then Exit For
                                ' The existing collection entry is filled in place, so the entry
                                ' itself is not replaced and the return value can be ignored.
                                ConvertItem(sourceItem, destList.Item(intEditDestIndex(intCount)))
                                intCount = intCount + 1
                            Case Else
                                'それ以外は何もしない
                        End Select
                    Next
                End If
            End If

            Return intCount
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing without touching dest. Because dest is ByVal, an
            ' instance created here reaches the caller only through the return value.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim i As Integer

            With dest
                ' The track setting is always rebuilt as a new object, so whatever setting dest
                ' held before is discarded.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If Not source.TrackCounter Is Nothing Then

                    ' This runs only when the source has a counter. Otherwise dest keeps whatever
                    ' TrackCounter it already had.
                    .TrackCounter = New V53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is recreated empty before filling, so repeated
                        ' conversions into the same dest do not pile up entries. Items keep their
                        ' source order.
                        .TotalCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is mapped through GetEditFlag from CCommon, and the counter-clear
                ' request is copied unchanged.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As V53.Device.UserAuth.Parameter.CTrackSetting

            ' ConvertItem always passes Nothing, so in that path a new setting object is created
            ' every time.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Total Used Count
                With .TotalPrint
                    ' The limit groups are written into dest's existing sub-objects, so those
                    ' sub-objects must exist on both sides.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' B/W Count
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Color Count
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Box Number Limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '****** Function Limit ******
                With .FunctionLimit
                    '●Coptの代用
                    'ColorPrint,BwPrintから算出

                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' The three function limits depend only on the two print flags. Both on
                        ' gives "All", black-and-white only gives "BlackOnly", color only gives
                        ' "All", and neither gives "Off". So color permission alone is enough for
                        ' "All", and "Off" appears only when both are False.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If


                    '●ColorSendから算出
                    If source.ColorSend.IsSend Then
                        ' Fax send and scan are "All" when color send is allowed and "BlackOnly"
                        ' otherwise. They are never "Off".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                ' Copy Custom Pattern
                With .CopyCustomPattern    '2012'11'06追加
                    ' Both custom patterns are always disabled, whatever the source holds, because
                    ' v34 has no matching data to carry over.
                    .IsEnable = False
                End With

                ' Scan Custom Pattern
                With .ScanCustomPattern    '2012'11'06追加
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As V53.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and its count. Callers in this class pass Nothing, so a new
            ' counter is created for each entry.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As V53.Device.UserAuth.Parameter.CSizeCounter

            ' Copies the paper size code and its count into a new or given size counter.
            ' ConvertItem always passes Nothing, so each entry is new.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
