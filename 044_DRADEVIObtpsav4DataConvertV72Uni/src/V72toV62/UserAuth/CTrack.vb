' Converts user-authentication track data from the V72 object model into the V62 model, copying
' field by field. CreateCollection builds a new V62 collection from a V72 one. MoveCollection
' merges V72 entries into an existing V62 collection in place. Both pass each entry to
' ConvertItem, which delegates to ConvertTrackSetting for the settings and to ConvertTypeCounter
' and ConvertSizeCounter for each counter entry. IsMonochrome and the application option are
' threaded through to ConvertTrackSetting, the only place they change the result; the class keeps
' no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV62.UserAuth
''' <summary>
''' Holds only Shared functions, so callers use it without an instance, and no call depends on an
''' earlier one.
''' </summary>
Public Class CTrack

#Region "■■■ Shared Method ■■■"

#Region "Convert CTrackInfoCollection"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   CTrackInfoCollectionの変換</summary>
    ''' <param name="sourceList">   変換元オブジェクト</param>
    ''' <returns>   変換後オブジェクト</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/30    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection _
                                            , ByVal oAppOption As CAppOption _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection

        ' The result is always a fresh collection, so an empty sourceList yields an empty
        ' collection rather than Nothing.
        Dim items As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
        ' Each entry is converted with a Nothing destination, so every result item is a new V62
        ' object and no source entry is skipped, whatever its edit flag.
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing source entry, and that Nothing is added as
            ' an item, keeping positions aligned with sourceList.
            items.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next
        ' The count of the returned collection equals the count of sourceList.
        Return items
    End Function
#End Region

#Region "MoveCollection"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''     CTrackInfoCollectionの変換</summary>
    ''' <param name="sourceList">   変換元オブジェクト</param>
    ''' <param name="destList">     変換先オブジェクト</param>
    ''' <param name="intStartIndex">    開始インデックス値</param>
    ''' <returns>   処理件数</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/30    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection _
                                          , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal oAppOption As CAppOption _
                                          , ByVal IsMonochrome As Boolean _
                                          ) As Integer

        ' EditIndex collects destination positions whose flag is Modified or Deleted; it starts as
        ' Nothing and is grown one slot at a time.
        Dim EditIndex() As Integer = Nothing
        Dim EditIndexCount As Integer = 0
        ' SourceIndex is both the cursor into EditIndex and the number of entries merged, which is
        ' the function's result.
        Dim SourceIndex As Integer = 0
        ' Nothing is merged, and 0 is returned, unless intStartIndex is at or below the last index
        ' of destList.
        If intStartIndex < destList.Count Then
            ' Only positions from intStartIndex to the end are scanned. For example, with five
            ' destination items, a start of 2 and flags Modified at 2, another flag at 3 and
            ' Deleted at 4, EditIndex becomes {2, 4}.
            For index As Integer = intStartIndex To destList.Count - 1
                Select Case destList(index).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' ReDim Preserve keeps the indexes already stored while adding one slot,
                        ' so EditIndexCount always equals the array length.
                        ReDim Preserve EditIndex(EditIndexCount)
                        EditIndex(EditIndexCount) = index
                        EditIndexCount += 1
                End Select
            Next
            ' Without any Modified or Deleted destination slot there is nowhere to merge into, so
            ' sourceList is not read at all.
            If EditIndexCount > 0 Then
                Dim IsSourceChangeLangType As Boolean = False
                For Each source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                    Select Case source.EditFlag
                        ' Source entries flagged Appended, Modified or the value 3 cast to the
                        ' flag type are paired in order with the collected slots: the first
                        ' qualifying entry fills EditIndex(0), the second EditIndex(1), and so on.
                        ' With EditIndex {2, 4}, the first two qualifying entries overwrite
                        ' destination items 2 and 4.
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, CType(3, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag), DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Qualifying source entries past the last collected position are
                            ' left out. The return value is discarded, and the merge relies on
                            ' ConvertItem filling the passed destination.
                            If SourceIndex >= EditIndexCount Then Exit For
                            ' ConvertItem receives the existing destination object, so its fields
                            ' are overwritten in place and no item is added or removed from
                            ' destList.
                            ConvertItem(source, destList(EditIndex(SourceIndex)), oAppOption, IsMonochrome)
                            SourceIndex += 1
                        ' Entries with any other flag are not paired and do not advance
                        ' SourceIndex, so they never consume a destination slot.
                        Case Else
                            'インデックス管理しているため処理なし
                    End Select
                Next
            End If
        End If
        ' The result is the number of destination items overwritten, at most EditIndexCount, and 0
        ' when nothing was merged.
        Return SourceIndex
    End Function
#End Region

#Region "Convert Item"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   CTrackInfoの変換</summary>
    ''' <param name="source">   変換元オブジェクト</param>
    ''' <param name="dest">     変換先オブジェクト</param>
    ''' <param name="oAppOption">     AppOption情報</param>
    ''' <returns>   変換後オブジェクト</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/30    新規作成
    '''             2015/04/28    ファンクション認証（カウンタ0クリア機能/手動カウンタ入力設定）対応
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo _
                                       , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo _
                                       , ByVal oAppOption As CAppOption _
                                       , ByVal IsMonochrome As Boolean _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo

        'ドラフトデータをオブジェクトに変換する処理を行う。
        If source Is Nothing Then
            ' A Nothing source gives Nothing even if a destination was passed, and that
            ' destination is left untouched.
            Return Nothing
        End If
        If dest Is Nothing Then
            ' Only when no destination is given is a new one created; otherwise the caller's
            ' object is filled and also returned.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' A Nothing destination is passed, so TrackSetting is always replaced by a newly built
            ' object rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            'Counter
            If source.TrackCounter IsNot Nothing Then
                ' When the source has counters, the destination's counter object and all its lists
                ' are replaced by new ones; when it has none, any existing TrackCounter on a
                ' supplied destination is kept unchanged.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim mCount As Integer = 0
                    ' Each counter list is rebuilt from empty, so a destination never keeps
                    ' entries from a previous value, and an empty source list gives an empty
                    ' destination list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For mCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        ' Entries are converted one by one in index order, so the destination list
                        ' keeps the source order and length.
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(mCount), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For mCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(mCount), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For mCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(mCount), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For mCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(mCount), Nothing))
                    Next
                    ' Size counters follow the same pattern but use ConvertSizeCounter, which
                    ' copies a size code instead of a counter type.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For mCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(mCount), Nothing))
                    Next
                End With
            End If
            ' The edit flag is converted through CCommon.GetEditFlag instead of copied, since the
            ' V72 and V62 flags are separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   CTrackInfo.TrackSettingの変換</summary>
    ''' <param name="source">   変換元オブジェクト</param>
    ''' <param name="dest">     変換先オブジェクト</param>
    ''' <param name="oAppOption">     AppOption情報</param>
    ''' <returns>   変換後オブジェクト</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/31    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting _
                                                , ByVal oAppOption As CAppOption _
                                                , ByVal IsMonochrome As Boolean _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting

        'ドラフトデータをオブジェクトに変換する処理を行う。
        If dest Is Nothing Then
            ' A new settings object is created only when dest is Nothing; ConvertItem always
            ' passes Nothing, so from there the result is always a new object.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' Plain fields, password included, are copied without change.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' The nested limit groups are written into the sub-objects dest already holds rather
            ' than replaced by new ones.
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

            ' Of the colour-send group only IsSend is copied.
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' All four box-number fields are copied, with no check that IsLimitOn agrees with
            ' LimitOn or Limit with LimitValue.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' The colour narrowing applies only when the device is monochrome and the option
                ' BulkFunctionConvertTrueIsColor is off; if either condition fails, the three
                ' values pass through unchanged.
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                    ' Only the exact value "All" is rewritten: a copy setting of "All" becomes
                    ' "BlackOnly", while "BlackOnly" or any other value is copied as it is. Print
                    ' and print-send follow the same rule.
                    .EnableCopy2 = If(source.FunctionLimit.EnableCopy2 = "All", "BlackOnly", source.FunctionLimit.EnableCopy2)
                    .EnablePrint2 = If(source.FunctionLimit.EnablePrint2 = "All", "BlackOnly", source.FunctionLimit.EnablePrint2)
                    .EnablePrintSend2 = If(source.FunctionLimit.EnablePrintSend2 = "All", "BlackOnly", source.FunctionLimit.EnablePrintSend2)
                Else
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' Scan and fax-send settings are never narrowed and are copied in every case.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function
#End Region

#Region "Convert TypeCounter Collection"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   CTypeCounterの変換</summary>
    ''' <param name="source">   変換元オブジェクト</param>
    ''' <param name="dest">     変換先オブジェクト</param>
    ''' <returns>   変換後オブジェクト</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/30    新規作成
    '''             2015/04/28    ファンクション認証（カウンタ0クリア機能/手動カウンタ入力設定）対応
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

        ' A destination is created only when none is supplied; both callers pass Nothing, so each
        ' counter entry becomes a new object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter()
        End If

        'ドラフトデータをオブジェクトに変換する処理を行う。
        With dest
            ' Only the counter type and count are copied.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "Convert SizeCounter Collection"
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''   CSizeCounterの変換</summary>
    ''' <param name="source">   変換元オブジェクト</param>
    ''' <param name="dest">     変換先オブジェクト</param>
    ''' <returns>   変換後オブジェクト</returns>
    ''' <remarks>   </remarks>
    ''' <history>   2014/01/30    新規作成
    '''             2015/04/28    ファンクション認証（カウンタ0クリア機能/手動カウンタ入力設定）対応
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter: a new object is made when dest is Nothing, and the
        ' supplied one is filled otherwise.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter()
        End If

        'ドラフトデータをオブジェクトに変換する処理を行う。
        With dest
            ' Only the size code and count are copied into the destination.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
