' Converts V71 user tracking records, each made of per-track settings plus usage counters, into
' V41 ones. CreateCollection builds a new V41 collection from every source item. MoveCollection
' writes changed source items into existing V41 entries that are marked modified or deleted. Both
' go through ConvertItem, which uses ConvertTrackSetting for the settings, ConvertTypeCounter and
' ConvertSizeCounter for each counter, and CCommon.GetEditFlag for the edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV41.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter


Namespace V71toV41.UserAuth

    Public Class CTrack

#Region "Public Shared Method"

        ''' <summary>
        ''' コレクションのコピーを作成します。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>コピーしたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            ' Items are converted in source order, each into a new V41 object; a Nothing element
            ' in the source yields Nothing from ConvertItem, and that Nothing is added to the
            ' collection as it is.
            Dim colDest As New CTrackInfoCollection

            'コレクションの構成要素をすべて入れる
            For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                colDest.Add(ConvertItem(item, Nothing))
            Next

            Return colDest

        End Function

        ''' <summary>
        ''' コレクションのデータを移し代えます。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">現変換元・変換先の構成要素数</param>
        ''' <returns>処理数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Pairs changed source items with reusable destination slots. First it records the
            ' index of each destination entry from intStartIndex on whose flag is Modified or
            ' Deleted. Then it converts each source item flagged Appended, Modified or Deleted
            ' into the next recorded slot and returns how many it wrote. Example: five destination
            ' entries, intStartIndex 2, and flags Registered, Modified, Deleted at positions 2 to
            ' 4 record slots 3 and 4. Source flags Appended, Registered, Modified, Deleted then
            ' fill slot 3, skip one item, fill slot 4 and stop, returning 2.
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intListIndex As Integer = 0
            Dim aryIndex() As Integer = Nothing

            ' 更新データだけ先に変換する
            If intStartIndex < destList.Count Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one element for each matching entry, so it holds
                            ' exactly intCount indexes in ascending order.
                            ReDim Preserve aryIndex(intCount)
                            aryIndex(intCount) = i
                            intCount += 1
                    End Select
                Next

                If intCount > 0 Then
                    For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Stops once every recorded slot is used; any further changed
                                ' source items are not converted and are not counted in the return
                                ' value.
                                If intListIndex >= intCount Then Exit For
                                ' ConvertItem writes into the existing V41 object, so the update
                                ' shows through destList without the entry being reassigned.
                                ConvertItem(item, destList.Item(aryIndex(intListIndex)))
                                intListIndex += 1
                        End Select
                    Next
                End If
            End If


            Return intListIndex

        End Function

        ''' <summary>
        ''' データを変換します。
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換先クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

            ' Returns Nothing for a Nothing source; otherwise it fills dest, a new object when
            ' dest is Nothing, and returns it. Even when dest is reused, its TrackSetting is
            ' replaced by a newly built object. Its TrackCounter is replaced only when the source
            ' has counters, so otherwise a reused dest keeps its old counters.
            Dim item As CTrackInfo
            Dim intIndex As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            item = dest

            ' ユーザー設定情報
            item.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                ' ユーザー利用情報
                item.TrackCounter = New CTrackCounter
                With item.TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0

                    ' 累計カウンター
                    .TotalCounterList = New CTypeCounterCollection
                    ' Each counter list is rebuilt from an empty collection in source order, so
                    ' counts already in a reused dest are not merged with the source counts.
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    ' コピーカウンター
                    .CopyCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    ' プリントカウンター
                    .PrintCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    ' スキャンカウンター
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next
                    ' サイズ別カウンター
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If

            ' CCommon.GetEditFlag carries the edit flag over, so the V41 record keeps the V71
            ' change state; IsExecuteCounterClear is copied unchanged.
            item.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            item.IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest

        End Function

        ''' <summary>
        ''' ユーザーグループの設定情報を変換します。
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換先クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting

            ' Copies the track identity, password and limit values, then overwrites the print and
            ' colour-send permissions from the string function limits. dest is ByRef and filled in
            ' place, and is created when Nothing; ConvertItem always passes Nothing, so a new
            ' setting is built each time.
            Dim item As CTrackSetting

            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            item = dest
            item.TrackID = source.TrackID
            item.TrackType = source.TrackType
            item.TrackName = source.TrackName
            item.TrackInfo = source.TrackInfo
            item.EnableTrackPassword = source.EnableTrackPassword
            item.TrackPassword = source.TrackPassword
            ' トータルプリント
            With item.TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            ' Bw印刷
            With item.BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            ' Color印刷
            With item.ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' Color送信
            With item.ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With item.BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The three print-related limits decide print permission: any "All" allows colour and
            ' black; otherwise any "BlackOnly" allows black only; otherwise both are off. Writing
            ' the checks as "All".Equals(value) means a Nothing limit simply fails to match. For
            ' example, EnableCopy2 "BlackOnly" with EnablePrintSend2 "Off" gives ColorPrint False
            ' and BwPrint True. Colour sending is on only when fax send or scan is "All";
            ' "BlackOnly" or "Off" on both turns it off.
            With source.FunctionLimit

                ' プリント↔Color/印刷 が"全て"のとき、Trueにする
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    ' Color/印刷 を許可していたときAll & Bwとする
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                Else
                    If "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        ' Black で Color/印刷 を禁止していたとき、Black/印刷Only にする
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' それ以外のとき、Black,Color/印刷 とも禁止する
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                End If

                ' 送信(ファクス)↔Color/送信 が"全て"のとき、Trueにする
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    ' Color/Scan,Fax「送信」を許可していたときTrueにする
                    dest.ColorSend.IsSend = True
                Else
                    ' それ以外のとき、Falseにする
                    dest.ColorSend.IsSend = False
                End If

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Typeカウンタを変換します。
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換先クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            ' Copies the counter type and count into dest, creating dest when it is Nothing; the
            ' count passes through unchanged.
            Dim item As CTypeCounter

            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            item = dest
            item.CounterType = source.CounterType
            item.Count = source.Count

            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンタを変換します。
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換先クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            ' Same pattern for paper-size counters: the size code and count are copied into dest,
            ' which is created when it is Nothing.
            Dim item As CSizeCounter

            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            item = dest
            item.SizeCode = source.SizeCode
            item.Count = source.Count

            Return dest

        End Function

#End Region
    End Class

End Namespace
