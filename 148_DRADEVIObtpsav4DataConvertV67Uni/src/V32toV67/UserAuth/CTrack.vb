' Converts user-authentication track data from the V32 object model into the V67 model.
' CreateCollection builds a fresh V67 collection by passing each source item through ConvertItem
' with no target. MoveCollection instead reuses existing V67 entries from a start position,
' overwriting only those marked Appended or Modified with qualifying source items in order.
' ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through CCommon.GetEditFlag.
' Each Convert method fills the target it is given, or creates one when given Nothing, and returns
' it; all members are Shared and keep no state between calls.
Namespace V32toV67.UserAuth
    Public Class CTrack
        '***************************************************************************
        ''' <summary>トラック情報コレクションクラスを新規に複製する</summary>
        ''' <param name="sourceList">複製するトラック情報コレクションクラス</param>
        ''' <returns>複製されたトラック情報コレクションクラス</returns>
        '''***************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection
            ' The result keeps the source order, and an empty source gives an empty collection.
            ' For a Nothing source item, ConvertItem returns Nothing and that value is passed to
            ' Add as is.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection
            For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a new V67 CTrackInfo
                ' for every source item.
                dest.Add(ConvertItem(item, Nothing))
            Next
            Return dest
        End Function
        '***************************************************************************
        ''' <summary>トラック情報コレクションクラスに不足分の情報を追加する</summary>
        ''' <param name="sourceList">複製するトラック情報コレクションクラス</param>
        ''' <param name="destList">複製するトラック情報コレクションクラス</param>
        ''' <param name="intStartIndex">更新する開始行位置</param>
        ''' <returns>処理件数</returns>
        '''***************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCount As Integer
            ' Holds the destList indexes that may be overwritten, in ascending order; it grows one
            ' element per match, so it stays Nothing when no entry qualifies.
            Dim intTargetarr() As Integer = Nothing

            intCount = 0
            ' Counts the entries actually overwritten and becomes the return value; it can never
            ' exceed intCount.
            Dim intMoveCount As Integer = 0
            With destList
                ' Runs only when at least one entry lies at or after intStartIndex. With Count 5
                ' and intStartIndex 5 nothing is filled and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination entries become targets. With
                        ' intStartIndex 2 and entries 2 to 4 flagged Appended, another flag and
                        ' Modified, intTargetarr ends as {2, 4} and intCount is 2.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve with upper bound intCount gives intCount + 1 elements and
                        ' keeps the indexes already stored.
                        ReDim Preserve intTargetarr(intCount)
                        intTargetarr(intCount) = i
                        intCount += 1
                    Next
                    ' With no target slots the source list is never scanned, and 0 is returned.
                    If intCount > 0 Then
                        Dim objItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
                        For Each objItem In sourceList
                            ' Source items with any other flag are skipped and use up no slot.
                            ' With two slots and source flags Registered, another flag, Modified,
                            ' Appended, the first item fills intTargetarr(0), the third fills
                            ' intTargetarr(1), and the loop exits on the fourth, returning 2.
                            Select Case objItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Each qualifying source item takes the next collected slot in
                                    ' order. Once every slot found is filled, the remaining
                                    ' Normal, Add and Update source items are not moved.
                                    If intMoveCount >= intCount Then Exit For
                                    ' The destination entry is passed as the target, so
                                    ' ConvertItem writes into it instead of allocating; the
                                    ' returned value is not used.
                                    ConvertItem(objItem, .Item(intTargetarr(intMoveCount)))
                                    intMoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the smaller of the qualifying source count and the target slot count,
            ' or 0 when intStartIndex is past the end of destList.
            Return intMoveCount
        End Function
        '***************************************************************************
        ''' <summary>
        ''' トラック情報クラスを複製する
        ''' </summary>
        ''' <param name="source">複製元のトラック情報クラス</param>
        ''' <param name="dest">複製先のトラック情報クラス</param>
        ''' <returns>複製後のトラック情報クラス</returns>
        '''***************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo
            Dim i As Integer
            ' A Nothing source yields Nothing whatever dest holds, and dest is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When dest is given, that same object is updated and returned, which is how
            ' MoveCollection overwrites entries in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Nothing is passed, so TrackSetting is always replaced by a newly built object
                ' and any existing setting on dest is discarded. ConvertTrackSetting reads
                ' source.TrackSetting members without a null check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, the TrackCounter already on dest is left as it
                ' was.
                If source.TrackCounter Is Nothing = False Then
                    ' A new counter object replaces any existing one, so counters on dest are
                    ' never merged with the source.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each of the five lists is recreated empty and filled in source order.
                        ' The source list's Count is read directly, so every source list must
                        ' exist.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter and carry a size code rather
                        ' than a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V32 edit flag is translated into the V67 enum by the shared helper, not
                ' copied by value.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V32toV67.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        '***************************************************************************
        ''' <summary>トラック設定クラスに不足分の情報を追加する</summary>
        ''' <param name="source">複製元のトラック設定クラス</param>
        ''' <param name="dest">複製先のトラック設定クラス</param>
        ''' <returns>複製後のトラック設定クラス</returns>
        '''***************************************************************************
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller variable holding Nothing receives the new instance as
            ' well as the return value. ConvertItem passes a literal Nothing, so only the return
            ' value matters there.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                ' Identity, name, info and password fields are copied unchanged.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested objects such as TotalPrint are written into, not replaced, so they
                ' must already exist on dest; their source counterparts are read without null
                ' checks.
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
                    ' The three print-related function limits come from the print permissions.
                    ' Colour allowed gives "All" whatever the black-and-white setting,
                    ' black-and-white only gives "BlackOnly", and neither gives "Off". For
                    ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy,
                    ' print-send and print to "BlackOnly".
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
                    ' Fax send and scan follow ColorSend.IsSend alone: True gives "All", and False
                    ' gives "BlackOnly". They are never set to "Off".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Both custom patterns are always disabled, whatever the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function
        '***************************************************************************
        ''' <summary>トラックカウンタクラスを複製する</summary>
        ''' <param name="source">複製元のトラックカウンタ情報クラス</param>
        ''' <param name="dest">複製先のトラックカウンタ情報クラス</param>
        ''' <returns>複製後のトラックカウンタ情報クラス</returns>
        ''' <remarks>複製後のトラックカウンタをクラスで返す</remarks>
        '''***************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            ' Same pattern as ConvertTrackSetting: a Nothing target is created and also written
            ' back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' Only the counter type and count are copied; source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        '***************************************************************************
        ''' <summary>用紙枚数クラスを複製する</summary>
        ''' <param name="source">複製元の用紙枚数クラス</param>
        ''' <param name="dest">複製先の用紙枚数クラス</param>
        ''' <returns>複製後の用紙枚数クラス</returns>
        '''***************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            ' A Nothing target is created here and also written back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                ' Only the size code and count are copied; source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
