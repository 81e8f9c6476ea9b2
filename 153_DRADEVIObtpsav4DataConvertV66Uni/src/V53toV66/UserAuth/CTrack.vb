' Converts V53 track records, with their settings and usage counters, into the V66 data objects.
' CreateCollection builds a fresh V66 list, while MoveCollection writes V53 items over V66 entries
' already in a list whose flag is Appended or Registered; both hand each item to ConvertItem.
' ConvertItem fills the settings through ConvertTrackSetting and rebuilds each counter list
' through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome argument is passed down
' unchanged and only takes effect in ConvertTrackSetting. All members are Shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV66.Common

Namespace V53toV66.UserAuth
    ''' <summary>
    ''' V53 Track(Log)変換クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks>変換元コレクションの要素をすべて変換する</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' The result is always a new collection, so nothing in the caller's V66 data is
            ' touched, and an empty source gives an empty collection.
            Dim destList As New DataObjectV66.Device.UserAuth.CTrackInfoCollection()
            For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V66 item for every
                ' source. A source entry that is Nothing gives back Nothing, which is still added,
                ' so the count and order match the source list one to one.
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクション統合
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先リストの開始インデックス</param>
        ''' <returns>変換先リストの変換数</returns>
        ''' <remarks>ソースリストの順で同じプロパティ名が一致したものを上書きしていく(単方向コンバート)</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim j As Integer
            ' AddIndexList collects the destination indices that may be overwritten. It starts as
            ' Nothing and grows by one element per match through ReDim Preserve, so
            ' intAddIndexCount, not the array, tells how many slots exist.
            Dim AddIndexList() As Integer = Nothing
            Dim intAddIndexCount As Integer = 0
            Dim intSourceCount As Integer = 0

            With destList
                ' When intStartIndex is past the last entry, including on an empty destination, no
                ' slot is collected and the method returns 0 without reading the source.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve AddIndexList(intAddIndexCount)
                                AddIndexList(intAddIndexCount) = i
                                intAddIndexCount += 1
                        End Select
                    Next
                End If
            End With

            ' Worked example: destination flags Appended, Modified, Registered, Appended at
            ' indices 0 to 3 with intStartIndex 1 give slots 2 and 3. A source with flags
            ' Modified, any other flag, Appended, Registered then writes its first item into index
            ' 2 and its third into index 3, stops at the fourth, and returns 2.
            If intAddIndexCount > 0 Then
                Dim Source As DataObjectV53.Device.UserAuth.CTrackInfo
                For Each Source In sourceList
                    Select Case Source.EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The n-th source flagged Edit, Add or Copy is written into the n-th
                            ' collected slot, in ascending index order. Other source flags are
                            ' skipped and use no slot. Once every slot is filled, the remaining
                            ' items are not moved.
                            If intSourceCount >= intAddIndexCount Then Exit For
                            ' ConvertItem updates the chosen destination item in place, so its
                            ' return value is not needed here. The destination keeps its length
                            ' and order, and entries outside the slots are left as they were.
                            ConvertItem(Source, destList.Item(AddIndexList(intSourceCount)), IsMonochrome)
                            intSourceCount += 1
                    End Select
                Next
            End If

            ' The count of items written, never more than the number of collected slots; source
            ' items beyond that point are not carried over by this method.
            Return intSourceCount
        End Function

        ''' <summary>
        ''' 単独変換
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス(NothingならCreateする)</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks>コレクションの各要素に対して実行する変換処理</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing

            ' With a given dest the same object is filled and returned, which is how
            ' MoveCollection overwrites list entries in place.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo()

            With dest
                ' Nothing is passed instead of the existing .TrackSetting, so the item always gets
                ' a newly created settings object rather than an update of the old one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter block, dest.TrackCounter is not assigned, so a
                ' reused dest keeps its previous counters while a new one keeps whatever its
                ' constructor sets.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer
                        ' Each of the five lists is created anew before copying, so entries from a
                        ' reused dest are discarded, and every element becomes a fresh counter
                        ' object in the same order as in the source.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is set after the content, through the shared mapping in CCommon,
                ' so the converted item carries the V53 item's edit state as a V66 flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' トラック設定
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス(NothingならCreateする)</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks>変換先にインスタンスを返すため、参照渡し</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a variable that is Nothing receives the
            ' created instance in that variable as well as in the return value.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested groups such as TotalPrint, BwPrint and FunctionLimit are not assigned
                ' here; their fields are written into the objects dest already holds, reading each
                ' source group field by field.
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
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' When IsMonochrome is False the three values are copied as they are.
                    ' Otherwise an exact "BlackOnly" value becomes "All" and any other value is
                    ' copied, so a source with EnableCopy2 "BlackOnly" and some other EnablePrint2
                    ' value yields "All" for copy and the unchanged print value.
                    If Not IsMonochrome Then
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
                    ' Scan and fax send limits are copied in both modes, since the IsMonochrome
                    ' check covers only copy, print and print-send.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' タイプ別カウンタ
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス(NothingならCreateする)</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks>変換先にインスタンスを返すため、参照渡し</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count into dest, creating it when Nothing; ConvertItem
            ' always passes Nothing, so each call from there yields a new object.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' サイズ別カウンタ
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス(NothingならCreateする)</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks>変換先にインスタンスを返すため、参照渡し</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the size code and count in the same way as ConvertTypeCounter, creating dest
            ' when it is Nothing.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
