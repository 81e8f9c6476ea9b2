' Converts user-authentication track records from the V421 data objects into the V72 data objects.
' CreateCollection builds a new destination collection, while MoveCollection overwrites selected
' existing destination records in place. Both pass each record through ConvertItem. ConvertItem
' copies the track setting through ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged to
' ConvertTrackSetting, where it decides how the V72 function limits are derived. Every method is
' Shared, and no state is kept between calls.
Namespace V421toV72.UserAuth
    ''' <summary>
    ''' Track情報関連への変換クラス
    ''' </summary>
    ''' <remarks>Track情報を変換するクラス</remarks>
    Public Class CTrack

#Region "メソッド"
        ''' <summary>
        ''' Track情報コレクション新規作成変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元Track情報コレクション</param>
        ''' <returns>変換先Track情報コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            ' A new collection is returned even when sourceList is empty, and records keep the
            ' source order.
            Dim dest As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each sourceRecord As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V72 record for each
                ' source record.
                dest.Add(ConvertItem(sourceRecord, Nothing, IsMonochrome))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Track情報コレクションレコード移動処理
        ''' </summary>
        ''' <param name="sourceList">変換元Track情報コレクションオブジェクト</param>
        ''' <param name="destList">変換先Track情報コレクションオブジェクト</param>
        ''' <param name="intStartIndex">先頭のTrackNumber</param>
        ''' <returns>移動レコード数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Grows by one slot for each matching destination record. It stays Nothing if none
            ' match, and the iRecCnt check below guards against that case.
            Dim EditIndex() As Integer = Nothing
            ' Initialising an Integer with Nothing gives 0. sourcePos counts overwritten records
            ' and becomes the return value.
            Dim sourcePos As Integer = Nothing
            ' Number of destination positions collected in EditIndex, which is also its current
            ' length.
            Dim iRecCnt As Integer = Nothing
            With destList
                ' Only runs when intStartIndex is below Count; otherwise nothing is
                ' overwritten and 0 is returned.
                If (intStartIndex < .Count) Then
                    ' Scans destination positions from intStartIndex to the end and keeps those
                    ' whose EditFlag is Appended or Modified. Example: with Count 5, intStartIndex
                    ' 2 and flags Appended, None, Modified at positions 2 to 4, EditIndex becomes
                    ' {2, 4} and iRecCnt becomes 2.
                    For iRecCount As Integer = intStartIndex To .Count - 1
                        Select Case .Item(iRecCount).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the earlier indexes while adding a slot at
                                ' position iRecCnt.
                                ReDim Preserve EditIndex(iRecCnt)
                                EditIndex(iRecCnt) = iRecCount
                                iRecCnt += 1
                        End Select
                    Next
                    If iRecCnt > 0 Then
                        ' Source records flagged Move, None or Edit are written over the collected
                        ' positions in order, so the first such record fills EditIndex(0) and so
                        ' on. Once every collected position is filled, the remaining records are
                        ' not moved.
                        For Each sourceRecord As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source records whose EditFlag matches one of the listed V421
                            ' cases take a slot. Other records are skipped and use no position.
                            Select Case sourceRecord.EditFlag
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected position has been written. With
                                    ' two positions, the third matching source record ends the
                                    ' loop.
                                    If sourcePos >= iRecCnt Then Exit For
                                    ' The existing destination record is updated in place, so
                                    ' destList keeps the same object at that index and the
                                    ' function's return value is not needed.
                                    ConvertItem(sourceRecord, .Item(EditIndex(sourcePos)), IsMonochrome)
                                    sourcePos += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of destination records overwritten. It is 0 when intStartIndex is
            ' at or past Count or nothing matched, and it never exceeds iRecCnt.
            Return sourcePos
        End Function

        ''' <summary>
        ''' Track情報アイテム変換処理
        ''' </summary>
        ''' <param name="source">変換元Track情報コレクション</param>
        ''' <param name="dest">変換先Track情報コレクション</param>
        ''' <returns>変換先Track情報コレクション</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' A Nothing source yields Nothing, and dest is neither touched nor created.
            If source Is Nothing Then Return Nothing

            ' When dest is given, its fields are overwritten in place and the same object is
            ' returned.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo

            With dest
                ' Nothing is passed as the setting target, so a new V72 setting object replaces
                ' any setting dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        '-----------------------------------------------------------
                        '◆ Total TypeCounter Collection
                        '-----------------------------------------------------------
                        i = 0
                        ' Each counter list is replaced by a new collection filled in source
                        ' order. Entries dest held before are discarded, not merged.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        '-----------------------------------------------------------
                        '◆ Copy TypeCounter Collection
                        '-----------------------------------------------------------
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        '-----------------------------------------------------------
                        '◆ Print TypeCounterコレクション
                        '-----------------------------------------------------------
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        '-----------------------------------------------------------
                        '◆ Scan&Fax TypeCounter Collection
                        '-----------------------------------------------------------
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '-----------------------------------------------------------
                        '◆ Size毎のカウンタコレクション
                        '-----------------------------------------------------------
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V421 edit flag is mapped to the V72 value through the shared GetEditFlag
                ' helper instead of being copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Track設定情報変換処理
        ''' </summary>
        ''' <param name="source">変換元TrackSetting情報</param>
        ''' <param name="dest">変換先TrackSetting情報</param>
        ''' <returns>変換先TrackSetting情報</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            Dim Mo As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            Mo = dest

            ' source is read without a Nothing check, so callers must pass a non-Nothing setting.
            Mo.TrackID = source.TrackID
            Mo.TrackType = source.TrackType
            Mo.TrackName = source.TrackName
            Mo.TrackInfo = source.TrackInfo
            Mo.EnableTrackPassword = source.EnableTrackPassword
            Mo.TrackPassword = source.TrackPassword

            ' Values are written into sub-objects already held by Mo, so these blocks rely on the
            ' V72 setting exposing TotalPrint, BwPrint and the other parts once it is constructed.
            With Mo.TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With Mo.BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With


            With Mo.ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            Mo.ColorSend.IsSend = source.ColorSend.IsSend

            With Mo.BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With Mo.FunctionLimit
                ' On colour models, Copy, Scan and Print follow the V421 print permissions. They
                ' are "All" whenever colour printing is allowed, "BlackOnly" when only
                ' black-and-white printing is, and "Off" when neither is. Example:
                ' ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly" for all
                ' three.
                If Not IsMonochrome Then
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and print send depend only on ColorSend.IsSend. They are "All" when
                    ' colour sending is allowed, otherwise "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    '※モノクロ対応機の場合は当モデルにファンクション制限は存在しない
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    ' On monochrome models, only fax send and scan vary, and they follow
                    ' ColorSend.IsSend. Copy, Print and print send are always "All".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            'HIDEの設定はしない

            'Copy色制限登録不可設定
            Mo.CopyCustomPattern.IsEnable = False
            'Scan色制限登録不可設定
            Mo.ScanCustomPattern.IsEnable = False

            ' Returns the same object written through Mo, so the return value and the ByRef dest
            ' refer to one instance.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, a newly created object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            Dim Mo As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            Mo = dest

            Mo.CounterType = source.CounterType
            Mo.Count = source.Count

            Return dest
        End Function
        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for per-size counters. SizeCode and Count
        ''' are copied into dest, which is created when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            Dim Mo As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            Mo = dest

            Mo.SizeCode = source.SizeCode
            Mo.Count = source.Count

            Return dest
        End Function

#End Region

    End Class
End Namespace
