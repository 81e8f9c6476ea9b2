' Converts user-authentication track records, each holding a track's settings and usage counters,
' from the V67 data objects into the V72 data objects. CreateCollection builds a fresh V72
' collection, while MoveCollection overwrites chosen entries of an existing V72 collection; both
' hand each record to ConvertItem. ConvertItem fills the settings through ConvertTrackSetting and
' rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag is passed down unchanged and only matters in ConvertTrackSetting. Every member is Shared
' and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V67toV72.Common
Namespace V67toV72.UserAuth

    ''' <summary>
    ''' Stateless helper; all of its functions are Shared and are called without creating an
    ''' instance.
    ''' </summary>
    Public Class CTrack

#Region "メソッド"

#Region "Convert"

        ''' <summary>
        '''新しいS-Classコレクションを返す。
        ''' </summary>
        ''' <param name="sourceList">元のオブジェクト</param>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CTrackInfoCollection _
                                                                                        , ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            ' An empty source list yields an empty destination collection; entries are converted
            ' and appended in source order.
            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim sourceData As DataObjectV67.Device.UserAuth.CTrackInfo
            For Each sourceData In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V72 record
                ' for each source entry.
                destList.Add(ConvertItem(sourceData, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        '''コレクションの特定の位置から足りない分を新しいS-Classオブジェクトを追加し、残りを上書きする
        ''' </summary>
        ''' <param name="sourceList">D-Classコレクション</param>
        ''' <param name="destList">S-Classコレクション</param>
        ''' <param name="intStartIndex">S-Class側の開始位置</param>
        ''' <returns>移送数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CTrackInfoCollection _
                                                        , ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection _
                                                        , ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Holds the destination indices that may be overwritten; it stays Nothing when no
            ' entry qualifies.
            Dim intAllArray() As Integer = Nothing
            Dim intAllArrayCount As Integer = 0
            ' Counts the source entries actually converted, and is the function's return value.
            Dim intSourceCount As Integer = 0

            '操作詳細を取得
            With destList
                ' When intStartIndex is not below Count, nothing is moved and 0 is returned.
                ' For example, with Count 5 and start 5 no entry is touched.
                If intStartIndex < destList.Count Then
                    ' Only entries flagged Appended or Modified become targets. For example, with
                    ' Count 6, start 2 and flags Appended, Registered, Modified, Appended at
                    ' indices 2 to 5, the targets are {2, 4, 5} and intAllArrayCount is 3.
                    For intCount As Integer = intStartIndex To destList.Count - 1
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot and keeps the indices
                                ' already stored.
                                ReDim Preserve intAllArray(intAllArrayCount)
                                intAllArray(intAllArrayCount) = intCount
                                intAllArrayCount += 1
                        End Select
                    Next

                    '追加か上書きがあった場合に処理を行う。
                    If intAllArrayCount > 0 Then
                        Dim data As DataObjectV67.Device.UserAuth.CTrackInfo
                        ' Source entries are walked in order, and only those flagged Registered or
                        ' Modified are used. The k-th such entry overwrites the destination at the
                        ' k-th recorded target index.
                        For Each data In sourceList
                            Select Case data.EditFlag
                                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Conversion stops once every target has been filled, so extra
                                    ' source entries are ignored. If fewer source entries qualify,
                                    ' the remaining targets keep their old content. With the three
                                    ' targets above and five qualifying source entries, three are
                                    ' converted and 3 is returned.
                                    If intSourceCount >= intAllArrayCount Then Exit For
                                    ' The existing destination object is updated in place, so the
                                    ' returned reference is not needed.
                                    ConvertItem(data, destList(intAllArray(intSourceCount)), IsMonochrome)
                                    intSourceCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intSourceCount
        End Function

        ''' <summary>
        '''S-ClassオブジェクトにD-Classオブジェクトの内容をコピーする。
        ''' </summary>
        ''' <remarks>TEST:あり OK:2011/01/20</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CTrackInfo _
                                                , ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing without creating or changing any destination.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo

            With dest
                ' Because Nothing is passed, a new settings object is always built here, and any
                ' TrackSetting already on dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter block, dest's TrackCounter is left as it was.
                ' Otherwise it is replaced by a new object, so old counter lists on an existing
                ' dest are discarded.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each counter list is rebuilt as a new collection and copied index by
                        ' index, so order and length match the source list.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If

                ' The edit flag goes through CCommon.GetEditFlag because the V67 and V72 flags are
                ' different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        '''S-ClassオブジェクトにTrackSettingの内容をコピーする。
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting _
                                    , ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting _
                                    , ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a caller passing its own variable as Nothing gets the newly
            ' created object back in that variable as well as in the return value.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested With blocks write into sub-objects that dest already holds; they are
                ' not created here. The matching source sub-objects are read directly, so they
                ' must also be present.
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
                ' Only the IsSend value of ColorSend is copied across.
                .ColorSend.IsSend = source.ColorSend.IsSend
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' neither form is lost in the V72 object.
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
                    ' For a colour model the three modes are copied unchanged. For a monochrome
                    ' model, each "BlackOnly" value becomes "All" and any other value is copied as
                    ' is. For example, a monochrome conversion of EnableCopy2 = "BlackOnly" stores
                    ' "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send modes are copied the same way whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        '''S-ClassオブジェクトにTypeCounterの内容をコピーする。
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter _
                                        , ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Same allocate-if-Nothing pattern as ConvertTrackSetting; only the counter type and
            ' its count are copied.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        '''S-ClassオブジェクトにSizeCounterの内容をコピーする。
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter _
                                        , ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Same allocate-if-Nothing pattern; the paper size code and its count are copied.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

#End Region
    End Class
End Namespace
