' Converts user-authentication track records from the V31 data objects to the V53 ones.
' CreateCollection builds a new V53 collection with one converted entry per source item.
' MoveCollection instead writes converted sources into existing destination rows whose flags mark
' them as appended or modified. Both go through ConvertItem, which hands the settings to
' ConvertTrackSetting, rebuilds every counter list with ConvertTypeCounter and ConvertSizeCounter,
' and maps the edit flag through the GetEditFlag helper imported from CCommon.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V31toV53.Common.CCommon

Namespace V31toV53.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so no call depends on an earlier one.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' CTrackInfoCollection作成
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換データ</returns>
    ''' <remarks>変換コール（新規）</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim destList As New bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        For Each source As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
            ' A Nothing entry in sourceList produces a Nothing element here, because ConvertItem
            ' returns Nothing for a Nothing source.
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' CTrackInfoCollection変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>追加件数</returns>
    ''' <remarks>変換コール</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer) As Integer
        ' Holds the indices of destination rows that will receive converted data. It grows one
        ' slot at a time with ReDim Preserve and stays Nothing when no row qualifies.
        Dim intAddDestIndex() As Integer = Nothing
        Dim intAddDestCount As Integer = 0
        ' 開始位置確認
        Dim intSourceList As Integer
        ' Counts the sources written so far; it is also the next slot to fill and the return
        ' value.
        Dim intDestList As Integer = 0
        ' If intStartIndex is beyond the last index, nothing is converted and 0 is returned.
        If intStartIndex < destList.Count Then
            ' 追加位置検索
            For intSourceList = intStartIndex To destList.Count - 1
                ' Only rows flagged Appended or Modified get a slot; rows with other flags, and
                ' rows before intStartIndex, are left untouched.
                Select Case destList(intSourceList).EditFlag
                    Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' 変更データ
                        ReDim Preserve intAddDestIndex(intAddDestCount)
                        intAddDestIndex(intAddDestCount) = intSourceList
                        intAddDestCount += 1
                End Select
            Next
            If intAddDestCount > 0 Then
                ' Example: destList has 5 rows, intStartIndex is 2, and rows 2 to 4 are Modified,
                ' Deleted and Appended, so intAddDestIndex becomes {2, 4}. With source flags
                ' Deleted, Registered, Modified and Appended, the Registered source fills row 2
                ' and the Modified one fills row 4. The Appended one reaches the Exit For, and 2
                ' is returned.
                For Each source As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                    ' Qualifying sources fill the collected slots in order, so the nth qualifying
                    ' source goes into the nth slot. Once intAddDestCount slots are filled, the loop
                    ' stops. Sources with any other flag are skipped and use no slot.
                    Select Case source.EditFlag
                        ' Registered qualifies on the source side but not on the destination side,
                        ' and no IDs are compared. The two lists are therefore paired only by
                        ' position among their qualifying items.
                        Case bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' データ作成
                            If intDestList >= intAddDestCount Then Exit For
                            ' ConvertItem fills the existing destination object in place,
                            ' including its EditFlag, which becomes the mapped source flag, so its
                            ' return value is not needed.
                            ConvertItem(source, destList(intAddDestIndex(intDestList)))
                            intDestList += 1
                    End Select
                Next
            End If
        End If
        ' The result is smaller than intAddDestCount when fewer sources qualify than slots were
        ' found; the unfilled slots keep their earlier contents.
        Return intDestList
    End Function
    ''' <summary>
    ''' Track変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換データ</returns>
    ''' <remarks>変換コール(既存)</remarks>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        ' 無変換
        If source Is Nothing Then Return Nothing
        ' 作成
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        ' When a dest is supplied, the caller's own object is filled, which is how MoveCollection
        ' updates rows already in destList. TrackSetting is always replaced by a newly built
        ' object rather than updated, and source.TrackSetting must be non-Nothing for that call.
        Dim destSet = dest
        ' ---------------------------------------------
        ' Setting
        destSet.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
        ' Counter
        If Not source.TrackCounter Is Nothing Then
            ' 作成
            destSet.TrackCounter = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
            ' A new counter object replaces any existing one, and each list below starts empty, so
            ' the destination lists end with exactly the source's entries in the same order. When
            ' source.TrackCounter is Nothing, dest keeps whatever counter it already had.
            Dim destTrackCounter = destSet.TrackCounter
            ' 更新
            destTrackCounter.TrackID = source.TrackCounter.TrackID
            destTrackCounter.TrackType = source.TrackCounter.TrackType
            ' TypeCounter
            Dim intIndex As Integer = 0
            ' TotalCounterList
            destTrackCounter.TotalCounterList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each source counter list must be non-Nothing because its Count is read; an empty
            ' list leaves an empty V53 collection.
            For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                destTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
            Next
            ' CopyCounterList
            destTrackCounter.CopyCounterList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                destTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
            Next
            ' PrintCounterList
            destTrackCounter.PrintCounterList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                destTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
            Next
            ' ScanFaxCounterList
            destTrackCounter.ScanFaxCounterList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                destTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
            Next
            ' TotalSizeCounterList
            destTrackCounter.TotalSizeCounterList = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
            For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                destTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
            Next
            ' Clearing the local only drops this alias; the counter stays attached to destSet.
            destTrackCounter = Nothing
        End If
        ' Common
        destSet.EditFlag = GetEditFlag(source.EditFlag)
        destSet.IsExecuteCounterClear = source.IsExecuteCounterClear
        ' Clearing destSet does not affect dest, which still refers to the filled object and is
        ' what gets returned.
        destSet = Nothing

        ' 終了
        Return dest
    End Function
    ''' <summary>
    ''' Track.Setting変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換データ</returns>
    ''' <remarks>変換コール</remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        ' 作成
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        ' Only the scalar fields get new values. The nested objects such as TotalPrint, BwPrint,
        ' FunctionLimit and the custom patterns are read from dest and written in place, so dest
        ' must already hold them. The source and each of its nested objects must also be
        ' non-Nothing.
        Dim destSet = dest
        ' ---------------------------------------------
        destSet.TrackID = source.TrackID
        destSet.TrackType = source.TrackType
        destSet.TrackName = source.TrackName
        destSet.TrackInfo = source.TrackInfo
        destSet.EnableTrackPassword = source.EnableTrackPassword
        destSet.TrackPassword = source.TrackPassword
        ' TotalPrint
        Dim destTotalPrint = destSet.TotalPrint
        destTotalPrint.Limit = source.TotalPrint.Limit
        destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
        destTotalPrint = Nothing
        ' BwPrint
        Dim destBwPrint = destSet.BwPrint
        destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
        destBwPrint.IsPrint = source.BwPrint.IsPrint
        destBwPrint.Limit = source.BwPrint.Limit
        destBwPrint = Nothing
        ' ColorPrint
        Dim destColorPrint = destSet.ColorPrint
        destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
        destColorPrint.IsPrint = source.ColorPrint.IsPrint
        destColorPrint.Limit = source.ColorPrint.Limit
        destColorPrint = Nothing
        ' ColorSend
        Dim destColorSend = destSet.ColorSend
        destColorSend.IsSend = source.ColorSend.IsSend
        destColorSend = Nothing
        'BoxNumberLimit
        Dim destBoxNumberLimit = destSet.BoxNumberLimit
        destBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
        destBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
        destBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
        destBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
        destBoxNumberLimit = Nothing
        ' FunctionLimit
        Dim destFunctionLimit = destSet.FunctionLimit
        ' EnableCopy2
        ' EnablePrintSend2
        ' EnablePrint2
        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
            ' カラープリント許可＆モノクロプリント許可
            destFunctionLimit.EnableCopy2 = "All"
            ' The four branches reduce to one rule for copy, print-send and print: if color
            ' printing is allowed the value is "All", otherwise if black-and-white printing is
            ' allowed it is "BlackOnly", otherwise it is "Off". For example, ColorPrint.IsPrint
            ' False with BwPrint.IsPrint True lands in the second branch and sets all three to
            ' "BlackOnly".
            destFunctionLimit.EnablePrintSend2 = "All"
            destFunctionLimit.EnablePrint2 = "All"
        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
            ' カラープリントは制限し、モノクロプリントを許可する
            destFunctionLimit.EnableCopy2 = "BlackOnly"
            destFunctionLimit.EnablePrintSend2 = "BlackOnly"
            destFunctionLimit.EnablePrint2 = "BlackOnly"
        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
            ' カラープリントを許可するがモノクロプリントは制限する→全許可
            destFunctionLimit.EnableCopy2 = "All"
            destFunctionLimit.EnablePrintSend2 = "All"
            destFunctionLimit.EnablePrint2 = "All"
        Else
            ' 全制約
            destFunctionLimit.EnableCopy2 = "Off"
            destFunctionLimit.EnablePrintSend2 = "Off"
            destFunctionLimit.EnablePrint2 = "Off"
        End If

        ' EnableFaxSend2
        ' EnableScan2
        If source.ColorSend.IsSend Then
            ' カラー送信を許可する
            destFunctionLimit.EnableFaxSend2 = "All"
            destFunctionLimit.EnableScan2 = "All"
        Else
            ' カラー送信を制限する
            destFunctionLimit.EnableFaxSend2 = "BlackOnly"
            ' A False ColorSend.IsSend still leaves fax send and scan at "BlackOnly"; these two
            ' are never set to "Off" in this function.
            destFunctionLimit.EnableScan2 = "BlackOnly"
        End If
        destFunctionLimit = Nothing
        ' CopyCustomPattern
        Dim destCopyCustomPattern = destSet.CopyCustomPattern
        ' Custom copy and scan patterns are disabled for every converted track, whatever the
        ' source holds.
        destCopyCustomPattern.IsEnable = False
        destCopyCustomPattern = Nothing
        ' ScanCustomPattern
        Dim destScanCustomPattern = destSet.ScanCustomPattern
        destScanCustomPattern.IsEnable = False
        destScanCustomPattern = Nothing
        ' メンバーの追加をここまで
        destSet = Nothing
        ' Because dest is ByRef, a caller that passes a variable also receives the created object.
        ' ConvertItem passes Nothing, so it uses only the return value.
        Return dest
    End Function
    ''' <summary>
    ''' TypeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換データ</returns>
    ''' <remarks>変換コール</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' 作成
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' A Nothing dest is replaced by a new counter, and ByRef hands it back to the caller's
        ' variable; source must be non-Nothing since its fields are read directly.
        Dim destSet = dest
        destSet.CounterType = source.CounterType
        destSet.Count = source.Count
        destSet = Nothing
        ' メンバーの追加をここまで
        Return dest
    End Function
    ''' <summary>
    ''' SizeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換データ</returns>
    ''' <remarks>変換コール</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        ' 作成
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        ' Works like ConvertTypeCounter, copying the size code and count one to one into a new or
        ' supplied object.
        Dim destSet = dest
        destSet.SizeCode = source.SizeCode
        destSet.Count = source.Count
        destSet = Nothing
        ' メンバーの追加をここまで
        Return dest
    End Function


End Class
End Namespace
