' Converts track records, meaning their settings and usage counters, from the V322 data objects
' into the V521 data objects. CreateCollection builds a new destination list from every source
' item. MoveCollection instead overwrites existing destination entries flagged Modified or
' Appended, starting at a given index. ConvertItem hands the settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed
' down through these calls and is read only where ConvertTrackSetting derives the function limits.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V322toV521.UserAuth
    '''<summary>
    ''' Track Info V322->V521変換クラス
    '''</summary>
    '''ClassID : CTrack
    '''<remarks></remarks>
    Public Class CTrack
        '''<summary>
        ''' TRACK Collection用変換関数
        '''</summary>
        '''ClassID : CTrack.CreateCollection
        '''<remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As Src.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) As Dst.CTrackInfoCollection
            ' Each source item is converted into a fresh object whatever its edit flag, so the
            ' result has the same count and order as sourceList.
            Dim destCollection As New Dst.CTrackInfoCollection

            For Each source As Src.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new CTrackInfo. A Nothing
                ' source item adds a Nothing entry, because ConvertItem returns Nothing for it.
                destCollection.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return destCollection
        End Function

        '''<summary>
        ''' TRACK Collection用変換関数
        '''</summary>
        '''ClassID : CTrack.MoveCollection
        '''<remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Src.CTrackInfoCollection, _
                                              ByRef destList As Dst.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim intCnt As Integer

            ' Holds the destination indices that may be overwritten, grown one element at a time
            ' with ReDim Preserve so it stays in ascending index order.
            Dim intUpdIndex() As Integer = Nothing
            Dim intIndexCnt As Integer = 0

            Dim intSrcCnt As Integer = 0

            With destList
                '空きインデックスの取得
                If intStartIndex <= (.Count - 1) Then
                    For intCnt = intStartIndex To .Count - 1
                        ' Only entries flagged Modified or Appended are reusable slots; entries
                        ' with any other flag keep their contents.
                        Select Case .Item(intCnt).EditFlag
                            Case DstCommon.CEnumDefine.EEditFlag.Modified, DstCommon.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intUpdIndex(intIndexCnt)
                                intUpdIndex(intIndexCnt) = intCnt
                                intIndexCnt = intIndexCnt + 1
                        End Select
                    Next

                    ' With no reusable slot the source list is not read at all.
                    If intIndexCnt > 0 Then
                        For Each source As Src.CTrackInfo In sourceList
                            ' Only Appended, Registered or Modified source items are copied; items
                            ' with other flags are skipped and use up no slot.
                            Select Case source.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Appended, _
                                     SrcCommon.CEnumDefine.EEditFlag.Registered, _
                                     SrcCommon.CEnumDefine.EEditFlag.Modified
                                    ' Copying stops once the slots run out. With slots at indices
                                    ' 2 and 4 and three qualifying sources, the first goes to 2,
                                    ' the second to 4, the third ends the loop, and 2 is returned.
                                    If intSrcCnt >= intIndexCnt Then
                                        Exit For
                                    End If
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem fills it in place and its return value is not
                                    ' needed.
                                    ConvertItem(source, .Item(intUpdIndex(intSrcCnt)), IsMonochrome)
                                    intSrcCnt = intSrcCnt + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of source items written into destination slots, from 0 up to the number of
            ' slots found.
            Return intSrcCnt
        End Function

        '''<summary>
        ''' Track変換関数
        '''</summary>
        '''ClassID : CTrack.ConvertItem
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Src.CTrackInfo, _
                                           ByVal dest As Dst.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As Dst.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Allocating only when dest is Nothing lets the same routine serve both new
            ' conversions and in-place overwrites.
            If dest Is Nothing Then
                dest = New Dst.CTrackInfo
            End If

            With dest
                ' A new settings object is always built here, replacing whatever dest held.
                ' source.TrackSetting must not be Nothing, because ConvertTrackSetting reads its
                ' members without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps its current TrackCounter. For a new
                ' dest that is whatever its constructor left.
                If source.TrackCounter IsNot Nothing Then
                    ' The counter and its five lists are rebuilt from scratch, so counter entries
                    ' already on an overwritten dest are discarded rather than merged. Each list
                    ' keeps the source order.
                    .TrackCounter = New DstParam.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCnt As Integer = 0
                        .TotalCounterList = New DstParam.CTypeCounterCollection
                        ' An empty source list makes this loop run zero times. Each source list
                        ' must not be Nothing.
                        For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
                        Next

                        .CopyCounterList = New DstParam.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
                        Next

                        .PrintCounterList = New DstParam.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
                        Next

                        .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next

                        .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                        For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag instead of copied, because
                ' the V322 and V521 enums are different types.
                .EditFlag = V322toV521.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '''<summary>
        ''' Track Setting変換関数
        '''</summary>
        '''ClassID : CTrack.ConvertTrackSetting
        '''<remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, _
                                                   ByRef dest As DstParam.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DstParam.CTrackSetting
            ' dest is ByRef, so a caller's Nothing variable receives the new object as well as the
            ' return value.
            If dest Is Nothing Then
                dest = New DstParam.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
                ' FunctionLimit and the custom patterns) are written but never created here. They
                ' must already exist on dest, and the matching source members must not be Nothing.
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
                    ' In the colour case ColorPrint.IsPrint alone selects "All" for copy, scan and
                    ' print, because the first and third branches set the same values. With colour
                    ' off, BwPrint.IsPrint then chooses between "BlackOnly" and "Off". For
                    ' example, ColorPrint False with BwPrint True gives "BlackOnly". In the
                    ' monochrome case copy, print and print-send are always "All", whatever the
                    ' print permissions.
                    If Not IsMonochrome Then
                        '■白黒なし設定
                        '色付き印刷可能設定
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                            '色無し印刷可能設定
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                            '色付のみ印刷可能設定
                        ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                            '印刷不能設定
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        'Color Send設定
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '■白黒のみ設定
                        'Copy Print Print & Send 設定(可)
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        'Scan Fax Send 設定
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                With .CopyCustomPattern
                    ' The custom patterns are always disabled, because the source has no value
                    ' that is read for them.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        '''<summary>
        ''' Type Counter変換関数
        '''</summary>
        '''ClassID : CTrack.ConvertTypeCounter
        '''<remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                                  ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
            If dest Is Nothing Then
                dest = New DstParam.CTypeCounter
            End If

            With dest
                ' Only the counter type and count are copied. source must not be Nothing, and a
                ' given dest is overwritten in place.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '''<summary>
        ''' Size Counter変換関数
        '''</summary>
        '''ClassID : CTrack.ConvertSizeCounter
        '''<remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                                  ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
            If dest Is Nothing Then
                dest = New DstParam.CSizeCounter
            End If

            With dest
                ' Copies the size code and count the same way as ConvertTypeCounter. source must
                ' not be Nothing, and a Nothing dest is replaced through the ByRef parameter.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
