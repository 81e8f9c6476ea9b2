' Converts user-authentication track records from the V515s data objects into the V65 data
' objects. CreateCollection builds a new V65 collection by converting every source item, while
' MoveCollection writes source items into existing V65 entries chosen by their edit flag. Both
' route each item through ConvertItem, which copies the track setting via ConvertTrackSetting and
' rebuilds each counter list with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag
' is passed down unchanged and only changes how ConvertTrackSetting fills the function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth

Namespace V515stoV65.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no fields, so each call works solely on the objects passed
    ''' to it.
    ''' </summary>
    Public Class CTrack

#Region " Public メソッド "

#Region " CreateCollection "

        '/* ============================================================================= */
        'Function Name: CreateCollection
        'Function Id: C0065_001
        'Input :  1. CTrackInfoCollection 変換元コレクションクラス
        'Output:  CTrackInfoCollection 変換後コレクションクラス
        'Description: コレクション(一括)移行・変換処理を行なう
        '/* ============================================================================= */

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' The result has one entry per source item, in source order; an empty source gives an
            ' empty collection.
            Dim destlist As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

            'memberの数だけ回す
            For Each item As CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V65 item; a Nothing
                ' source item is added as Nothing, because ConvertItem returns Nothing for it.
                destlist.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return destlist

        End Function

#End Region

#Region " MoveCollection "

        '/* ============================================================================= */
        'Function Name: MoveCollection
        'Function Id: C0065_002
        'Input :  1. CTrackInfoCollection 変換元コレクションクラス
        '         2. ByRef destlist 変換先コレクションクラス
        'Output:  Integer 移行件数
        'Description: コレクション(一括)移行・変換処理を行なう
        '/* ============================================================================= */

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' MoveCount counts converted items and is the return value; ItemCount counts usable
            ' destination slots, and MoveNo holds their indexes.
            Dim MoveCount As Integer = 0
            Dim ItemCount As Integer = 0
            Dim MoveNo() As Integer = Nothing
            Dim i As Integer

            '移行先にデータが存在する場合はデータが存在する所までスキップする
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    For i = intStartIndex To .Count - 1

                        ' Only entries flagged Modified or Deleted are kept as slots to be
                        ' overwritten; every other flag skips that index through Continue For.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one for each match, so MoveNo(k) is the destination
                        ' index of the k-th matching entry; for example, with start 1 and only
                        ' entries 2 and 4 flagged Modified, MoveNo becomes {2, 4} and ItemCount 2.
                        ReDim Preserve MoveNo(ItemCount)
                        MoveNo(ItemCount) = i
                        ItemCount = ItemCount + 1
                    Next
                End With

                'データが存在しない場合(全部新規データ/移行先EditFlag=削除・変更以外)
                If ItemCount <= 0 Then
                    ' With no matching slot the source list is not read at all.
                    Return MoveCount
                End If

                'データをセットする。
                For Each item As CTrackInfo In sourceList

                    With item
                        ' Only source items flagged Registered, Appended or Deleted are moved, in
                        ' source order; items with any other flag are passed over without using up
                        ' a slot.
                        Select Case .EditFlag

                            Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot is filled; continuing the
                                ' example, a third qualifying source item finds MoveCount = 2 =
                                ' ItemCount, the loop ends, and the function returns 2.
                                If MoveCount >= ItemCount Then Exit For
                                ' The existing destination item is passed as dest, so ConvertItem
                                ' overwrites it in place and the returned reference can be
                                ' dropped; the list itself is never reassigned here.
                                ConvertItem(item, destList(MoveNo(MoveCount)), IsMonochrome)
                                MoveCount = MoveCount + 1

                            Case Else

                        End Select
                    End With

                Next

            End If

            Return MoveCount

        End Function

#End Region

#End Region


#Region " Shared メソッド "

#Region " Move "

        '/* ============================================================================= */
        'Function Name: ConvertItem
        'Function Id: C0065_003
        'Input :  1. CTrackInfo 変換元クラス
        '         2. dest 変換先クラス
        'Output:  CTrackInfo 変換後のクラス
        'Description: ユーザー認証情報・変換処理を行なう
        '/* ============================================================================= */
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo

            Dim i As Integer

            ' A Nothing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing

            ' With a dest given, its fields are overwritten in place and the same object is
            ' returned; otherwise a new V65 item is created.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CTrackInfo
            End If

            'dataset内
            With dest

                '.基本設定
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                '.部門管理カウント情報
                If source.TrackCounter IsNot Nothing Then
                    ' TrackSetting above is always a new object because Nothing is passed as its
                    ' dest; likewise the counter object is replaced by a new one whenever the
                    ' source has counters, so old counter lists on a reused dest are dropped,
                    ' while a source without counters leaves dest's existing TrackCounter as it
                    ' was.
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each of the five lists is built fresh and filled in source order with
                        ' one converted entry per source entry, so counts and ordering match the
                        ' source; every source list must be non-Nothing for its Count to be read.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter instead, carrying SizeCode
                        ' rather than CounterType.
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is translated by CCommon.GetEditFlag rather than assigned
                ' directly, since source and destination use different enumeration types.
                .EditFlag = V515stoV65.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

#End Region

#Region " CopyTo "

        '/* ============================================================================= */
        'Function Name: ConvertTrackSetting
        'Input : 1. CTrackSetting 変換元クラス
        '        2. ByRef dest 変換先クラス
        'Output: CTrackSetting 変換後クラス
        'Description: 部門(追加)・変換処理
        '/* ============================================================================= */
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            'TrackSetting
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller passing a variable that holds Nothing gets the
                ' new object stored back in that variable as well as returned.
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            End If

            'dataset内
            With dest
                ' Identity, name, info and password fields are copied as they are, with no checks
                ' on their values.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'ユーザー毎総印刷枚数制限
                With .TotalPrint
                    ' These nested With blocks fill sub-objects that must already be present on
                    ' dest; none of them is created here, and each matching source sub-object must
                    ' be non-Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'B/W印刷枚数制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'KCMY印刷枚数制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'KCMYスキャン/FAX枚数制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '制限ボックス情報
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' For colour devices the copy and print limits follow the two source IsPrint
                    ' flags: colour enabled gives All whatever the B/W flag, only B/W enabled
                    ' gives BlackOnly, and neither gives Off; for example ColorPrint.IsPrint =
                    ' False with BwPrint.IsPrint = True takes the second branch and sets all three
                    ' to BlackOnly.
                    If Not IsMonochrome Then
                        ' それ以外

                        ' コピー＆プリント機能制限
                        '---------------------------------------------------------------
                        'Case1 両方ON
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"

                            'Case2 Color OFF,B/W ON
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"

                            'Case3 Color ON,B/W OFF
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"

                            'Case4 Color OFF,B/W OFF
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"

                        End If

                        '----------------------------------------------------------------

                        '送信機能制限
                        '----------------------------------------------------------------
                        'Color ON
                        If source.ColorSend.IsSend Then
                            ' Scan and fax sending are All when the source allows colour sending
                            ' and BlackOnly otherwise; sending is never set to Off.
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                        '----------------------------------------------------------------

                    Else

                        ' コピー＆プリント機能制限まわり
                        '----------------------------------------------------------------
                        .EnableCopy2 = "All"
                        ' For monochrome devices copy and print are always All, because the source
                        ' colour and B/W print flags are not consulted in this branch.
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        '送信機能制限まわり
                        '----------------------------------------------------------------
                        'Color ON
                        If source.ColorSend.IsSend Then
                            ' Same send rule as the colour branch, so ColorSend.IsSend alone
                            ' decides the scan and fax limits on both device kinds.
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                        '----------------------------------------------------------------

                    End If
                End With

                ' カスタムパターン
                With .CopyCustomPattern
                    ' Both custom patterns are switched off on every conversion, whatever dest
                    ' held before, since no source value is read for them.
                    .IsEnable = False
                End With

                ' スキャンカスタムパターン
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        '/* ============================================================================= */
        'Function Name: ConvertTypeCounter
        'Input :  1. CTypeCounter 変換元クラス
        '         2. ByRef dest 変換先クラス
        'Output:  CTypeCounter 変換後クラス
        'Description: 部門(追加)・変換処理を行なう
        '/* ============================================================================= */
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            'TypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            End If

            'dataset内
            With dest
                ' Copies the two fields onto a new or given counter; source must not be Nothing,
                ' and as with the other helpers a Nothing dest variable is replaced through ByRef.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        '/* ============================================================================= */
        'Function Name: ConvertSizeCounter
        'Input :  1. CSizeCounter 変換元クラス
        '         2. ByRef dest 変換先クラス
        'Output:  CSizeCounter 変換後クラス
        'Description: 部門(追加)・変換処理を行なう
        '/* ============================================================================= */
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) _
                                                   As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            'SizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            End If

            'dataset内
            With dest
                ' Copies the size code and count in the same way as ConvertTypeCounter, onto a new
                ' or given size counter; source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

#End Region

    End Class
End Namespace
