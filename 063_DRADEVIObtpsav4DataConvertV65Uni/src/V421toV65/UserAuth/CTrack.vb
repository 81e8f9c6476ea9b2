' Converts V421 user-authentication track records into their V65 counterparts. CreateCollection
' builds a new V65 list, while MoveCollection writes into chosen entries of an existing V65 list.
' Both pass each record to ConvertItem, which rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' colour-function settings are worked out from the V421 print and send flags rather than copied.
' Every method is Shared and keeps no state between calls, so the only ordering is the nesting of
' these calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V421toV65.Common.CCommon

Namespace V421toV65.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no fields, so it is never instantiated and no state carries
    ''' over from one conversion to the next.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' データ移送元I/FのCTrackInfoCollectionからデータ格納先I/FのCTrackInfoCollectionを作成します。
        ''' </summary>
        ''' <param name="sourceList">[IN]移送元オブジェクト</param>
        ''' <param name="IsMonochrome">[IN]モノクロ機種の場合 True</param>
        ''' <returns>移送元オブジェクトを移送した移送先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' Each source item is passed with a Nothing destination, so ConvertItem creates a
            ' fresh V65 object for it and source order is kept; a Nothing item comes back from
            ' ConvertItem as Nothing, and that is what gets added.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
            ' sourceList must not be Nothing, because For Each dereferences it.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next item
            Return destList
        End Function

        ''' <summary>
        ''' データ移送元I/FのCTrackInfoCollectionからデータ格納先I/FのCTrackInfoCollectionへ移送します。
        ''' </summary>
        ''' <param name="sourceList">[IN]移送元オブジェクト</param>
        ''' <param name="destList">[OUT]移送先オブジェクト</param>
        ''' <param name="intStartIndex">[IN]移送先であるコレクションのループ開始位置</param>
        ''' <param name="IsMonochrome">モノクロ機種の場合 True</param>
        ''' <returns>データの設定を行った要素数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) As Integer

            ' ichgCnt counts the eligible destination slots, ichgIdx holds their indices in
            ' ascending order, and intCount counts the source items written into them, which is
            ' also the return value.
            Dim ichgCnt As Integer = 0
            Dim ichgIdx As Integer() = Nothing
            Dim intCount As Integer = 0
            With destList
                ' Destination entries are scanned only when intStartIndex is not past the last index.
                ' Otherwise nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with a destination of 5 entries, intStartIndex 2, and flags
                    ' Appended, Registered, Modified at indices 2 to 4, ichgIdx becomes {2, 4} and
                    ' ichgCnt becomes 2; entries before intStartIndex are never looked at.
                    For idx As Integer = intStartIndex To .Count - 1
                        Select Case .Item(idx).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each hit, keeping earlier
                                ' indices; it starts as Nothing, so it only exists when at least
                                ' one slot qualifies.
                                ReDim Preserve ichgIdx(ichgCnt)
                                ichgIdx(ichgCnt) = idx
                                ichgCnt += 1
                        End Select
                    Next
                    ' When no slot qualifies, the source is not iterated at all and 0 is returned.
                    If ichgCnt > 0 Then
                        ' Qualifying source items are paired with slots by position: the nth
                        ' Registered, Appended or Deleted item goes into ichgIdx(n). Items with
                        ' any other flag use no slot. Continuing the example with source flags
                        ' Registered, Modified, Deleted, Appended: the first goes to index 2, the
                        ' third to index 4, and the fourth reaches the Exit For, so 2 is returned.
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The destination entry is updated in place, so the return
                                    ' value is not needed here. Once every collected slot is
                                    ' filled, the remaining source items are not transferred.
                                    If intCount >= ichgCnt Then Exit For
                                    ' Although the entry object is reused, ConvertItem swaps in a
                                    ' new TrackSetting object and, when the source has counters, a
                                    ' new TrackCounter, so earlier references to those nested
                                    ' objects stop reflecting the entry.
                                    ConvertItem(item, .Item(ichgIdx(intCount)), IsMonochrome)
                                    intCount += 1
                            End Select
                        Next item
                    End If
                End If
            End With
            ' The result is at most ichgCnt, and it is smaller when the source runs out of
            ' qualifying items first.
            Return intCount
        End Function

        ''' <summary>
        ''' ユーザー単位の機能制限（トラック単位設定）情報の転送元、転送先を指定して項目を転送します。
        ''' </summary>
        ''' <param name="source">ユーザー単位の機能制限（トラック単位設定）情報(V421(移送元I/F))</param>
        ''' <param name="dest">ユーザー単位の機能制限（トラック単位設定）情報(V65(移送先I/F))</param>
        ''' <param name="IsMonochrome">モノクロ機種の場合 True</param>
        ''' <returns>ユーザー単位の機能制限（トラック単位設定）情報(V65)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' A supplied dest is filled in and returned, so the result is the same reference the
            ' caller passed; only a Nothing dest leads to a new object.
            If dest Is Nothing Then
                dest = New  DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
            End If

            Dim Index As Integer

            With dest

                ' Passing Nothing makes ConvertTrackSetting allocate a new setting each time.
                ' source.TrackSetting is dereferenced there without a check, so it must be set.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was: the
                ' constructor default for a new dest, or the previous value for an existing entry.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New  DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Index = 0
                        ' Each list is replaced by a new collection of converted copies in source
                        ' order. The source lists must not be Nothing, and an empty one (For 0 To
                        ' -1) produces an empty list.
                        .TotalCounterList = New CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(Index), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(Index), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(Index), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(Index), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, while the four
                            ' type-counter lists above go through ConvertTypeCounter.
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(Index), Nothing))
                        Next
                    End With
                End If

                ' The source and destination flags are different enum types, one from the V421
                ' Common namespace and one from the V65 one, so the value goes through GetEditFlag
                ' from the imported CCommon instead of being assigned directly.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 機能制限（トラック単位設定）情報の転送元、転送先を指定して項目を転送します。
        ''' </summary>
        ''' <param name="source">機能制限（トラック単位設定）情報(V421(移送元I/F))</param>
        ''' <param name="dest">機能制限（トラック単位設定）情報(V65(移送先I/F))</param>
        ''' <param name="IsMonochrome">モノクロ機種の場合 True</param>
        ''' <returns>機能制限（トラック単位設定）情報(V65)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a caller passing a Nothing variable gets that variable set to the
            ' new object as well; ConvertItem passes a literal Nothing and uses only the return
            ' value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                ' Unlike ConvertItem, there is no Nothing check on source, so callers must pass a
                ' populated setting.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' These sub-objects are written through dest's existing members and are never
                ' created here, so a new V65 CTrackSetting must already provide them; for
                ' ColorSend only IsSend is carried over.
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
                'パネルから値を設定
                With .FunctionLimit

                    ' For colour models, copy, scan and print share one value. It is "All"
                    ' whenever colour printing is allowed, whatever the black-and-white flag says;
                    ' "BlackOnly" when only black-and-white printing is allowed; and "Off" when
                    ' neither is. Example: ColorPrint.IsPrint True with BwPrint.IsPrint False
                    ' gives "All".
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send depend only on ColorSend.IsSend, giving "All" or
                        ' "BlackOnly" and never "Off".
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' For monochrome models, copy, print and print send are fixed at "All"
                        ' whatever the print flags are, and scan follows the send flag together
                        ' with fax. Example: IsMonochrome True, BwPrint.IsPrint False,
                        ' ColorSend.IsSend False gives copy "All" and scan "BlackOnly".
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With
                'コピーカスタムパターン(V421ではサポートしないため初期値設定)
                With .CopyCustomPattern
                    ' Only IsEnable is set on both custom patterns; their other members keep
                    ' whatever value dest already holds.
                    .IsEnable = False
                End With
                'スキャンカスタムパターン(V421ではサポートしないため初期値設定)
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' ユーザー単位の機能制限（カウンタタイプ）情報の転送元、転送先を指定して項目を転送します。
        ''' </summary>
        ''' <param name="source">ユーザー単位の機能制限（カウンタタイプ）情報(V421(移送元I/F))</param>
        ''' <param name="dest">ユーザー単位の機能制限（カウンタタイプ）情報(V65(移送先I/F))</param>
        ''' <returns>ユーザー単位の機能制限（カウンタタイプ）情報(V65)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes Nothing, so each counter in the rebuilt lists is a new
            ' object carrying the source's CounterType and Count; source must not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ユーザー単位の機能制限（サイズカウンタタイプ）情報の転送元、転送先を指定して項目を転送します。
        ''' </summary>
        ''' <param name="source">ユーザー単位の機能制限（サイズカウンタタイプ）情報(V421(移送元I/F))</param>
        ''' <param name="dest">ユーザー単位の機能制限（サイズカウンタタイプ）情報(V65(移送先I/F))</param>
        ''' <returns>ユーザー単位の機能制限（サイズカウンタタイプ）情報(V65)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            ' Works the same way as ConvertTypeCounter but copies SizeCode instead of a counter
            ' type; with a Nothing dest a new object is returned, otherwise the given one is
            ' filled.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
