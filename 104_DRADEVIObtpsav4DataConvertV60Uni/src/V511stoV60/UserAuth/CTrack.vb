' Converts user-authorization track records from the V511s data objects into the V60 data objects,
' one track at a time. CreateCollection builds a fresh destination list, while MoveCollection
' writes source entries onto existing destination entries whose edit flag is Registered, starting
' at a given index. Both route every record through ConvertItem, which rebuilds the track setting
' through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down unchanged and only affects how
' ConvertTrackSetting derives the per-function usage limits.
Option Explicit On
Option Strict On

Imports DataObjOld = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DataObjNext = DRADEVIO.bt.psa.v4.DataObjectV60
Imports Comm = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V511stoV60.Common.CCommon

Namespace V511stoV60.UserAuth
''' <summary>
''' Holds only shared methods and no fields, so calls can be made in any order and each result
''' depends only on its arguments.
''' </summary>
Public Class CTrack
#Region "Public Shared Methods"
    ''' <summary>
    ''' CTrackInfo全件を渡して、新しいコレクションを作成する
    ''' </summary>
    ''' <param name="sourceList">Source page list</param>
    ''' <param name="IsMonochrome">model type(true = monochrome)</param>
    ''' <returns>Destination page list</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjOld.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjNext.Device.UserAuth.CTrackInfoCollection
        ' The result is always a new collection; the source list is only read, and entries keep
        ' their order, so source item n becomes destination item n.
        Dim ret As DataObjNext.Device.UserAuth.CTrackInfoCollection = New DataObjNext.Device.UserAuth.CTrackInfoCollection()
        Dim srcItem As DataObjOld.Device.UserAuth.CTrackInfo

        ' 管理情報のコレクション変換
        For Each srcItem In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new V60 record for
            ' each entry; a Nothing entry in the source comes back as Nothing and is handed to Add
            ' as such.
            ret.Add(ConvertItem(srcItem, Nothing, IsMonochrome))
        Next
        Return ret
    End Function
    ''' <summary>
    ''' 前バージョンListから差分を対応する番号が後続パネルと重なっている時、
    ''' 後ろから詰めた位置にリストが渡されない対策
    ''' </summary>
    ''' <param name="sourceList">Source page list</param>
    ''' <param name="destList">Destination page list</param>
    ''' <param name="intStartIndex">index</param>
    ''' <param name="IsMonochrome">model type(true = monochrome)</param>
    ''' <returns>Number of converted items</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjOld.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjNext.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim index As Integer
        ' convertIndex grows one slot per match through ReDim Preserve and holds, in ascending
        ' order, the destination positions that may be overwritten; convertCounter counts how many
        ' of them have been filled and is the return value.
        Dim convertIndex() As Integer = Nothing
        Dim convertCount As Integer = 0
        Dim convertCounter As Integer = 0
        Dim srcItem As DataObjOld.Device.UserAuth.CTrackInfo

        With destList

            ' When intStartIndex is past the last destination item, including an empty destination
            ' list, nothing is scanned and the method returns 0.
            If (intStartIndex <= .Count - 1) Then

                ' 変更分のIndexを取得する
                For i = intStartIndex To .Count - 1
                    ' Only destination items whose edit flag is Registered reach the ReDim below;
                    ' every other flag skips to the next index through Continue For.
                    Select Case .Item(i).EditFlag()
                        Case DataObjNext.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjNext.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve convertIndex(convertCount)
                    convertIndex(convertCount) = i
                    convertCount += 1
                Next

                ' 変更がある時のみ
                If (convertCount > 0) Then
                    ' 管理情報の変換
                    For Each srcItem In sourceList
                        ' Source items are taken in list order and only those flagged Registered
                        ' are used; other source entries are skipped without consuming a
                        ' destination slot.
                        Select Case srcItem.EditFlag
                            Case DataObjOld.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjOld.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjOld.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every recorded destination slot has been filled, so
                                ' extra Registered source items are dropped. For example, with
                                ' five destination items, intStartIndex 2 and Registered items at
                                ' 2 and 4, convertIndex is {2, 4}; three Registered source items
                                ' fill positions 2 and 4, the third is ignored, and the return
                                ' value is 2.
                                If convertCounter >= convertCount Then Exit For
                                index = convertIndex(convertCounter)
                                ' The returned object is discarded here, so the update takes
                                ' effect because ConvertItem writes into the existing destination
                                ' object passed in rather than replacing it in the list.
                                ConvertItem(srcItem, .Item(index), IsMonochrome)
                                convertCounter += 1
                        End Select
                    Next
                End If
            End If

        End With

        ' Returns how many destination items were overwritten, from 0 up to the number of
        ' Registered destination items at or after intStartIndex.
        Return convertCounter
    End Function
    ''' <summary>
    ''' 一つのCTrackInfoをコンバートする
    ''' </summary>
    ''' <param name="source">source master data</param>
    ''' <param name="dest">destination master data</param>
    ''' <param name="IsMonochrome">model type(true = monochrome)</param>
    ''' <returns>destination data</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjOld.Device.UserAuth.CTrackInfo, ByVal dest As DataObjNext.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjNext.Device.UserAuth.CTrackInfo
        ' A missing source yields Nothing rather than an empty record, so the caller decides what
        ' to store.
        If (source Is Nothing) Then
            Return Nothing
        End If

        ' With an existing destination, fields not assigned below keep their current values; in
        ' particular TrackCounter is left as it was when the source has no counter.
        If (dest Is Nothing) Then
            dest = New DataObjNext.Device.UserAuth.CTrackInfo()
        End If

        With dest

            ' トラック基本情報
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' トラックカウンタ
            If (Not source.TrackCounter Is Nothing) Then
                .TrackCounter = New DataObjNext.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ' 合計部数カウント の変換
                    .TotalCounterList = New DataObjNext.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    ' コピー（スキャン）カウント の変換
                    .CopyCounterList = New DataObjNext.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    ' プリント（Scan to Folder）カウント の変換
                    .PrintCounterList = New DataObjNext.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    ' FAX/スキャン（E-mail）カウント の変換
                    .ScanFaxCounterList = New DataObjNext.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For index As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next

                    ' 合計印刷枚数 の変換
                    .TotalSizeCounterList = New DataObjNext.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For index As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next
                End With
            End If

            ' パネル情報
            .EditFlag = Comm.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 一つのCTrackSettingをコンバートする
    ''' </summary>
    ''' <param name="source">source master data</param>
    ''' <param name="dest">destination master data</param>
    ''' <returns>destination data</returns>
    ''' <param name="IsMonochrome">model type(true = monochrome)</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjOld.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjNext.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjNext.Device.UserAuth.Parameter.CTrackSetting

        ' The ByRef destination is created when missing, so the caller's variable also receives
        ' the new object.
        If (dest Is Nothing) Then
            dest = New DataObjNext.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' Identity, name, info and password fields are copied as they are, without validation;
            ' source and its nested limit objects are read without a Nothing check.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' 合計印刷部数制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            ' モノクロ印刷部数制限
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            ' カラー印刷部数制限
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' カラー送信可否
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            ' ﾎﾞｯｸｽ数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ' 機能別利用制限
            With .FunctionLimit
                ' On colour models the copy, print and folder-send permissions are derived from
                ' the pair of print flags: colour and black both allowed gives All, black only
                ' gives BlackOnly, colour only still gives All, and neither gives Off. For
                ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
                ' BlackOnly.
                If Not IsMonochrome Then
                    ' カラー対応機種の場合
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        '変換なし
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        If (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                            '「黒のみ」として扱う
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                            '警告にはしない
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            ' Reached only when both colour and black printing are disallowed in
                            ' the source.
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                    End If

                    ' Fax send and scan depend only on ColorSend.IsSend: True keeps All, False
                    ' limits both to BlackOnly; the monochrome branch below applies the same rule.
                    If (source.ColorSend.IsSend = True) Then
                        '変換なし
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                Else
                    '白黒機種の場合 カラーコピー、カラープリント、カラーフォルダ送信、カラー宛先のみ共有の場合を除外
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    If (source.ColorSend.IsSend = True) Then
                        '変換なし
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            ' コピーカスタムパターン
            With .CopyCustomPattern
                ' NULLの場合のdefault
                .IsEnable = False
            End With
            ' スキャンカスタムパターン
            With .ScanCustomPattern
                ' NULLの場合のdefault
                .IsEnable = False
            End With
        End With

        ' Returns the same object the ByRef dest now refers to; the copy and scan custom patterns
        ' have been set to disabled regardless of the source.
        Return dest

    End Function
    ''' <summary>
    ''' 一つのCTypeCounterをコンバートする
    ''' </summary>
    ''' <param name="source">source master data</param>
    ''' <param name="dest">destination master data</param>
    ''' <returns>destination data</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjOld.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjNext.Device.UserAuth.Parameter.CTypeCounter) As DataObjNext.Device.UserAuth.Parameter.CTypeCounter

        ' Copies the two fields into dest, creating it when the caller passes Nothing; ConvertItem
        ' always passes Nothing, so each call there yields a new counter.
        If (dest Is Nothing) Then
            dest = New DataObjNext.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 一つのCSizeCounterをコンバートする
    ''' </summary>
    ''' <param name="source">source master data</param>
    ''' <param name="dest">destination master data</param>
    ''' <returns>destination data</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjOld.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjNext.Device.UserAuth.Parameter.CSizeCounter) As DataObjNext.Device.UserAuth.Parameter.CSizeCounter

        If (dest Is Nothing) Then
            dest = New DataObjNext.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            ' The size code and count are copied unchanged, with no mapping between versions;
            ' ConvertItem passes Nothing here too, so each size counter is a new object.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region
End Class
End Namespace
