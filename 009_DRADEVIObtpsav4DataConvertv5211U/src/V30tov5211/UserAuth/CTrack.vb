' Converts V30 track records and their counters into V5211 ones. CreateCollection builds a new
' collection by converting each source item with ConvertItem. MoveCollection instead reuses slots
' flagged Deleted in an existing destination collection, overwriting them in order with source
' items flagged Registered, Modified or Appended. ConvertItem converts one record through
' ConvertTrackSetting and rebuilds its counter lists with ConvertTypeCounter and
' ConvertSizeCounter. ConvertTrackSetting also derives the V5211 function limit strings from V30
' colour flags and switches the custom patterns off.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.Common

Namespace V30tov5211.UserAuth

    Public Class CTrack

#Region "コンストラクタ"

        ''' <summary>
        ''' トラックコレクションクラスの作成処理
        ''' </summary>
        ''' <param name="sourceList">取得元トラックコレクションクラス</param>
        ''' <returns>作成したトラックコレクションクラス</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        ''' </history>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As Device.UserAuth.CTrackInfoCollection

            ' Items are converted in source order, each into a new object because Nothing is
            ' passed as dest. An empty source list gives an empty collection.
            Dim destList As New Device.UserAuth.CTrackInfoCollection
            Dim source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            For Each source In sourceList
                ' A Nothing element makes ConvertItem return Nothing, and that Nothing is then
                ' passed to Add.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' トラックコレクションの更新処理
        ''' </summary>
        ''' <param name="sourceList">取得元トラックコレクションクラス</param>
        ''' <param name="destList">更新先トラックコレクションクラス</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>移動件数</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        ''' </history>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                               , ByRef destList As Device.UserAuth.CTrackInfoCollection _
                                               , ByVal intStartIndex As Integer) As Integer

            ' intCount counts the Deleted slots found, and intArrayCount counts the slots
            ' overwritten and becomes the return value. arrDestIndex holds the slot indexes and
            ' grows by one per hit.
            Dim intLoopCount As Integer
            Dim intCount As Integer = 0
            Dim intArrayCount As Integer = 0
            Dim arrDestIndex() As Integer = Nothing
            Dim source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' destList must be non-Nothing, since Count is read first. Its items are changed in
            ' place, and the variable itself is never reassigned.
            With destList

                ' Scanning happens when intStartIndex is below Count. For example, with
                ' Count 5, start 3 scans items 3 and 4, and start 4 scans item 4.
                If intStartIndex < .Count Then
                    For intLoopCount = intStartIndex To .Count - 1

                        ' Only items whose edit flag is Deleted become reusable slots, recorded in
                        ' ascending index order.
                        Select Case .Item(intLoopCount).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Deleted, Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' ReDim Preserve extends the array by one each time. For example,
                                ' Deleted items at 2 and 4 give arrDestIndex {2, 4} and intCount
                                ' 2.
                                ReDim Preserve arrDestIndex(intCount)
                                arrDestIndex(intCount) = intLoopCount
                                intCount = intCount + 1

                        End Select

                    Next

                    ''更新・削除対象が一つでも存在する
                    If intCount > 0 Then

                        ' Each None, Replace or Add source overwrites the next recorded slot. With
                        ' slots {2, 4}, the first two such sources fill items 2 and 4. Once the
                        ' slots are used up, the remaining qualifying sources are skipped.
                        For Each source In sourceList
                            Select Case source.EditFlag

                                ' Qualifying sources are those flagged Registered, Modified or
                                ' Appended. Sources flagged Deleted, NotRegistered or with the
                                ' error flags are passed over without using a slot.
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended

                                    If intArrayCount >= intCount Then Exit For
                                    ' ConvertItem overwrites the existing item in place. Its
                                    ' TrackSetting is replaced, its counters are rebuilt only if
                                    ' the source has them, and its edit flag takes the source's
                                    ' mapped flag instead of Deleted.
                                    ConvertItem(source, .Item(arrDestIndex(intArrayCount)))
                                    intArrayCount = intArrayCount + 1

                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is 0 when the start index is not below Count, when no Deleted slot is
            ' found, or when no source qualifies. Qualifying sources beyond the free slots are not
            ' added.
            Return intArrayCount


        End Function

        ''' <summary>
        ''' トラックの作成処理
        ''' </summary>
        ''' <param name="source">取得元トラッククラス</param>
        ''' <returns>作成したトラックコレクションクラス</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        ''' </history>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing
            Dim index As Integer

            If dest Is Nothing Then
                ' dest is ByVal here, so a new instance reaches the caller only through the return
                ' value.
                dest = New Device.UserAuth.CTrackInfo
            End If

            With dest

                ' The track setting is always replaced by a new object, so the destination's
                ' previous setting is discarded. source.TrackSetting must be non-Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without source counters the destination's TrackCounter is left as it was:
                ' Nothing on a new object, or the old counters on a reused slot.
                If Not source.TrackCounter Is Nothing Then
                    ' A fresh counter object means each list below starts empty and receives
                    ' exactly the source's entries in order, never added to old ones.
                    .TrackCounter = New Device.UserAuth.Parameter.CTrackCounter
                    With (.TrackCounter)
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0

                        '集計情報管理の設定
                        '合計カウンタ
                        .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list runs 0 To -1 and adds nothing. Each source list
                        ' must be non-Nothing.
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        '用紙種類別(コピー)
                        .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        '用紙種類別(プリント)
                        .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        '用紙種類別(スキャン送信・ファックス送信)
                        .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        '用紙サイズ別
                        .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' The counter clear request is copied as it is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

#End Region

#Region "トラック情報設定にコンバート"

        ''' <summary>
        ''' トラック情報の作成処理
        ''' </summary>
        ''' <param name="source">取得元トラック情報クラス</param>
        ''' <returns>作成したトラック情報クラス</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        '''     Rev00.02     2011/05/10  Unity確認機能フィードバック対応
        ''' </history>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Device.UserAuth.Parameter.CTrackSetting) As Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a setting created here also replaces the caller's Nothing.
            ' ConvertItem always passes Nothing and uses the returned object.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                'トラック情報設定
                .TrackID = source.TrackID                       'ID
                .TrackType = source.TrackType                   '種別
                .TrackName = source.TrackName                   '名称
                .TrackInfo = source.TrackInfo                   '情報
                .EnableTrackPassword = source.EnableTrackPassword   'パスワード有無
                .TrackPassword = source.TrackPassword           'パスワード設定

                'スキャン・ファックス送信の白黒・フルカラー制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '宛先登録数制限
                With .BoxNumberLimit
                    ' Both the Boolean and the raw forms of the limit switch and the limit value
                    ' are copied, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '機能制限
                With .FunctionLimit
                    ''コピー・プリント制夜
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Copy and print always receive the same value. Colour and black-and-white
                        ' both set, or colour alone, give "All"; black-and-white alone gives
                        ' "BlackOnly"; neither gives "Off". For example, ColorPrint False with
                        ' BwPrint True gives "BlackOnly".
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ''スキャン・ファックス制限
                    If source.ColorSend.IsSend Then
                        ' Fax and scan never become "Off" here: the colour send flag gives "All",
                        ' and its absence gives "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                'コピー機能カスタムパターン有効
                With .CopyCustomPattern
                    ' The copy and scan custom patterns are always switched off, whatever the
                    ' source holds.
                    .IsEnable = False
                End With

                'スキャン機能カスタムパターン有効
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

#End Region

#Region "トラック情報設定にコンバート 汎用"

        ''' <summary>
        ''' 用紙種類別カウンタの作成処理
        ''' </summary>
        ''' <param name="source">取得元用紙種類別カウンタ情報クラス</param>
        ''' <returns>作成した用紙種類別カウンタ情報クラス</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        ''' </history>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            'パラメータ.
            If dest Is Nothing Then
                ' Creates the counter when dest is Nothing, which is how ConvertItem calls it,
                ' then copies the counter type and count unchanged.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 用紙サイズカウンタの作成処理
        ''' </summary>
        ''' <param name="source">取得元用紙サイズカウンタ情報クラス</param>
        ''' <returns>作成した用紙サイズカウンタ情報クラス</returns>
        ''' <history>
        '''     Rev00        2008/05/15  新規作成
        ''' </history>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' Uses the same pattern as ConvertTypeCounter: a new object when dest is Nothing, then
            ' the size code and count copied unchanged.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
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
