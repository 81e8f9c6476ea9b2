' Converts track records from the DataObjectV52 object model into the DataObjectV521 model.
' CreateCollection builds a new list by passing each source record to ConvertItem. MoveCollection
' instead overwrites records already in a destination list, starting at a given index. ConvertItem
' copies one record: it hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed all the way down to
' ConvertTrackSetting, which is the only place that reads it; the methods are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV521.Common

Namespace V52toV521.UserAuth
    ''' <summary>
    ''' CTrackクラスのデータ変換ロジックをまとめたクラスです
    ''' </summary>
    Public Class CTrack

#Region "Constructor"
#End Region

#Region "Methods"
        ''' <summary>
        ''' CTrackInfoCollectionオブジェクトの内容をコピーし、新しいオブジェクトを生成します
        ''' </summary>
        ''' <param name="sourceList">コピー元となるCTrackInfoCollectionオブジェクト</param>
        ''' <returns>CTrackInfoCollectionオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection
            '戻り値として返却するコレクション
            Dim destList As New DataObjectV521.Device.UserAuth.CTrackInfoCollection

            '全件コピー
            For Each sourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                ' Nothing is passed as the destination, so ConvertItem creates a fresh object for
                ' every element and the output keeps the source order and count. A Nothing element
                ' comes back as Nothing and is added as such.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            ' An empty source list yields an empty, non-Nothing collection.
            Return destList

        End Function

        ''' <summary>
        ''' CTrackInfoCollectionオブジェクトを引数に渡されたList(DataSet)にコピーします
        ''' </summary>
        ''' <param name="sourceList">コピー元のCTrackInfoCollectionオブジェクト</param>
        ''' <param name="destList">コピー先となるCTrackInfoCollectionオブジェクト(DataSet格納用)</param>
        ''' <param name="intStartIndex">コピー先の上書き開始位置</param>
        ''' <returns>コピーした件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, _
                                                        ByVal IsMonochrome As Boolean) As Integer

            Dim intCount As Integer
            '保持情報テーブル【詳細設定情報】のインデックス戻り値用配列
            Dim ary_Index() As Integer = Nothing
            '保持情報テーブル【詳細設定情報】のデータが更新されなかった時の値
            Dim DESTATA_BASE As Integer = 0
            ' j counts the destination records actually overwritten, and intReturnVal reports that
            ' count to the caller.
            Dim intReturnVal As Integer
            Dim j As Integer = 0

            ' Overwriting only runs when at least one destination entry lies from intStartIndex
            ' onward. Otherwise nothing is written and the result is 0.
            If intStartIndex <= destList.Count - 1 Then
                ' Collects the positions of destination records flagged Modified or Registered;
                ' records with any other flag are never overwritten. Example: five records,
                ' intStartIndex 2, flags at positions 2..4 of Registered, Appended, Modified give
                ' ary_Index = {2, 4} and DESTATA_BASE = 2.
                For intCount = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intCount).EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            '新規データが存在した場合
                            ReDim Preserve ary_Index(DESTATA_BASE)
                            ary_Index(DESTATA_BASE) = intCount
                            DESTATA_BASE += 1
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                            '更新データが存在した場合
                            ReDim Preserve ary_Index(DESTATA_BASE)
                            ary_Index(DESTATA_BASE) = intCount
                            DESTATA_BASE += 1
                    End Select
                Next

                '上書きするデータがあった場合
                If DESTATA_BASE > 0 Then
                    ' Source records are matched in order to the collected positions. Appended
                    ' records and any flag not listed below are skipped without using a slot.
                    ' Example with ary_Index {2, 4} and source flags Appended, Registered,
                    ' Deleted, Modified: Registered writes position 2 and Deleted writes position
                    ' 4. The loop then exits at Modified because j has reached 2.
                    For Each infoItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                        Select Case infoItem.EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                                '新規データの場合は何もしない
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '修正・無し・削除だった場合、データを上書き
                                If j >= DESTATA_BASE Then Exit For
                                ' The existing destination object is passed in, so its fields are
                                ' overwritten in place and the returned reference can be ignored.
                                ' TrackSetting is replaced with a new object. TrackCounter is
                                ' replaced only when the source has one; otherwise the
                                ' destination's previous counter stays.
                                ConvertItem(infoItem, destList.Item(ary_Index(j)), IsMonochrome)
                                j += 1
                        End Select
                    Next
                End If
            End If

            ' The result is 0 when intStartIndex is past the end of the list or when no
            ' destination record from there onward is Modified or Registered.
            intReturnVal = j

            Return intReturnVal
        End Function

        ''' <summary>
        ''' CTrackInfoオブジェクトの内容をコピーし、新しいオブジェクトを生成します
        ''' </summary>
        ''' <param name="source">コピー元となるCTrackInfoオブジェクト</param>
        ''' <param name="dest">コピー先となるCTrackInfoオブジェクト</param>
        ''' <returns>CTrackInfoオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo, _
                                                     ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo

            'ソースがNothingの時は処理しない
            If source Is Nothing Then
                ' A Nothing source returns Nothing even when a destination was supplied, and that
                ' destination is left untouched.
                Return Nothing
            End If

            'コピー先がNothingのときは生成
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting allocate a new settings object, so any
                ' settings object already held by dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without a source counter the TrackCounter property is not assigned at all.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCount As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch, so its length
                        ' always equals the source list's length and earlier contents are
                        ' discarded.
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through CCommon.GetEditFlag instead of being copied, because
                ' the source and destination flags are separate EEditFlag enums from the two
                ' object models.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, the object created here also replaces the caller's variable.
            ' The source is not checked for Nothing here.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Values are written into the destination's existing TotalPrint, BwPrint and other
                ' sub-objects rather than into newly assigned ones, so only the fields listed are
                ' copied.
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

                ' Only IsSend is transferred for colour sending.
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

                    '白黒モデルの場合、特殊白黒の設定値は無効である
                    If IsMonochrome Then
                        ' On a monochrome model a "BlackOnly" setting for copy, print or
                        ' print-send is changed to "All"; any other value passes through
                        ' unchanged. Example: "BlackOnly" becomes "All", while "All" stays "All".
                        .EnableCopy2 = If(source.FunctionLimit.EnableCopy2 = "BlackOnly", "All", source.FunctionLimit.EnableCopy2)
                        .EnablePrint2 = If(source.FunctionLimit.EnablePrint2 = "BlackOnly", "All", source.FunctionLimit.EnablePrint2)
                        .EnablePrintSend2 = If(source.FunctionLimit.EnablePrintSend2 = "BlackOnly", "All", source.FunctionLimit.EnablePrintSend2)
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send restrictions are copied as they are, whatever IsMonochrome
                    ' says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and its count; a new destination is created when none is
        ''' supplied, and because dest is ByRef it also replaces the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the size code and its count, creating the destination when it is Nothing, the
        ''' same way ConvertTypeCounter does.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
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
