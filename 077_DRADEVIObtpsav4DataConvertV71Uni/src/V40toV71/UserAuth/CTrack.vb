' Converts department-tracking accounts from the V40 object model to the V71 one. CreateCollection
' returns a new V71 list built from every source item. MoveCollection writes selected source items
' over chosen slots of an existing V71 list and returns how many it wrote. ConvertItem builds or
' refills one account, calling ConvertTrackSetting for the settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry, and each helper creates its target when given
' Nothing. Edit flags go through the imported V40toV71 CCommon.GetEditFlag, and all members are
' shared and stateless.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71.Common

Namespace V40toV71.UserAuth

    ''' <summary>
    ''' CTrackの情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' CTrack Data Objectの生成
        ''' </summary>
        ''' <param name="sourceList">移動元リスト</param>
        ''' <returns>CTrack Data Object</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection

            ' There is one output entry per source entry, in the same order, and a Nothing source
            ' entry becomes a Nothing entry; sourceList itself must not be Nothing, or the For
            ' Each raises an exception.
            Dim destList As New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection()
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList

                destList.Add(ConvertItem(sourceItem, Nothing))

            Next

            Return destList

        End Function

        ''' <summary>
        ''' CTrack Data Objectの移動
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション</param>
        ''' <param name="destList">移動先コレクション</param>
        ''' <param name="intStartIndex">移動開始インデックス（これ以前のインデックスには無関係）</param>
        ''' <returns>更新数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer

            '更新されたindexを格納する配列（仮）
            Dim intId As Integer()
            Dim intI As Integer
            ' intCounter counts the collected slots, and intDestIndex counts the slots written,
            ' which is also the return value.
            Dim intCounter As Integer = 0
            Dim intDestIndex As Integer = 0

            With destList

                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then

                    '更新データのインデックスを取得
                    For intI = intStartIndex To .Count - 1

                        ' Destination entries flagged Modified or Appended at or after
                        ' intStartIndex become writable slots; entries with other flags, and every
                        ' entry before intStartIndex, keep their contents.
                        If .Item(intI).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                            .Item(intI).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then

                            '更新引数を更新したデータ件数分の配列を作成
                            ReDim Preserve intId(intCounter)

                            '更新対象のインデックスを取得
                            intId(intCounter) = intI
                            ' intId grows by one element per hit through ReDim Preserve and is
                            ' read only after intCounter > 0, so it is never used while
                            ' unassigned.
                            intCounter += 1

                        End If

                    Next

                    '更新対象データが存在する場合
                    If intCounter > 0 Then

                        '更新されていないデータを上書きする
                        For Each sourceItem As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList

                            ' Only source entries flagged Registered or Deleted fill slots;
                            ' Appended, Modified and any other flag are skipped and use no slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once all collected slots are filled. Example:
                                    ' destination flags Modified, Registered, Appended from index
                                    ' 0 give slots 0 and 2; source flags Appended, Registered,
                                    ' Deleted, Registered write the first Registered entry into 0
                                    ' and the Deleted one into 2, then exit, returning 2.
                                    If intDestIndex >= intCounter Then Exit For
                                    ' The slot's object is handed to ConvertItem as dest to be
                                    ' overwritten; the returned reference is not put back into the
                                    ' list.
                                    ConvertItem(sourceItem, .Item(intId(intDestIndex)))
                                    intDestIndex += 1

                                Case Else
                                    'Nop
                            End Select

                        Next

                    End If

                End If

            End With

            ' Returns 0 when intStartIndex is at or past the end or when no slot qualified;
            ' otherwise it returns the number of slots written, at most intCounter.
            Return intDestIndex

        End Function

        ''' <summary>
        ''' 各オブジェクトのメンバの移動
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing without touching any dest that was supplied.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo()

            With dest

                ' Passing Nothing makes ConvertTrackSetting build a new setting on each call, so a
                ' reused dest never keeps its old setting object; source.TrackSetting must be set
                ' because its members are read directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source counter the destination counter is left unchanged, so a reused
                ' slot keeps its earlier counter.
                If Not source.TrackCounter Is Nothing Then

                    .TrackCounter = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intI As Integer = 0

                        ' Every list becomes a fresh collection filled in source order; each
                        ' source list must be non-Nothing because its Count is read, and an empty
                        ' one yields an empty list.
                        .TotalCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.TrackCounter.TotalCounterList.Count - 1

                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intI), Nothing))

                        Next

                        .CopyCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.TrackCounter.CopyCounterList.Count - 1

                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intI), Nothing))

                        Next

                        .PrintCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.TrackCounter.PrintCounterList.Count - 1

                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intI), Nothing))

                        Next

                        .ScanFaxCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1

                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intI), Nothing))

                        Next

                        .TotalSizeCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intI = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intI), Nothing))

                        Next

                    End With

                End If

                ' Both flags are copied on the new path and on the reused path alike.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTrackSetting Data Objectの移動
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a created object also reaches the caller's variable; ConvertItem
            ' always passes Nothing, so each call there makes a new setting.
            If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting()

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                '合計制限
                With .TotalPrint
                    ' Limits are written into the sub-objects dest already holds, reading the
                    ' matching source sub-objects, so neither side may lack them; TotalPrint
                    ' carries only Limit and IsLimitOn.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Box個数
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit

                    'カラーのみ→すべて(旧メンバーとnewメンバー)
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Copy, print-send and print rights come only from the two IsPrint flags:
                        ' colour allowed gives "All" whatever the black-and-white flag is,
                        ' black-and-white alone gives "BlackOnly", and neither gives "Off"; for
                        ' example ColorPrint False with BwPrint True gives "BlackOnly".
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                        'カラー禁止→黒のみ
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"

                        'モノクロ禁止→すべて
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                        'すべて禁止→なし
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'カラー送信
                    If source.ColorSend.IsSend Then
                        ' Fax sending and scanning follow ColorSend.IsSend alone and are never
                        ' "Off"; False yields "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                '都度認証対応 カスタムパターン バックアップ範囲外データ設定 --- start ---
                With .CopyCustomPattern
                    ' Both custom patterns are disabled on every call, and the source is not read
                    ' for them.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False

                End With
                '都度認証対応 カスタムパターン バックアップ範囲外データ設定 ---  end  ---

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTypeCounter Data Objectの移動
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest is created and returned through the ByRef parameter; ConvertItem
            ' always passes Nothing, so each counter entry is new, and source must be set.
            If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter()

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter Data Objectの移動
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

            ' The size code and count are copied unchanged with no validation.
            If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter()

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
