' Converts user-auth track records from the V512s device data objects into their V50 counterparts.
' ConvertItem is the core of the conversion. It hands the track setting to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag.
' CreateCollection builds a fresh V50 collection item by item. MoveCollection instead overwrites
' existing V50 entries in place, pairing edited V512s records, in order, with V50 slots whose flag
' is Appended or Registered.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Namespace V512stoV50.UserAuth
''' <summary>
''' Holds only Shared functions and keeps no state between calls, so it is used without creating an
''' instance.
''' </summary>
Public Class CTrack


#Region "<<配列のコピー関数(V512s->V50)>>"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     配列のコピー(V512s->V50)が必要です。
    '''  </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection

        ' A new V50 collection is returned on each call, and sourceList is only read.
        Dim destList As New DataObjectV50.Device.UserAuth.CTrackInfoCollection()

        For Each sourceItem As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList

            ' Passing Nothing makes ConvertItem allocate a new V50 record for each entry. A
            ' Nothing entry in sourceList comes back as Nothing and is added as such, so the
            ' result keeps the input's count and order.
            destList.Add(ConvertItem(sourceItem, Nothing))

        Next

        Return destList
    End Function
#End Region

#Region "<<配列のコピー関数(V512s->V50)>>"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     配列のコピー(V512s->V50)が必要です。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元</param>
    ''' <param name="destList">[OUT]変換後</param>
    ''' <param name="intStartIndex">変換コピー時の開始インデックス</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection _
                                   , ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                                   , ByVal intStartIndex As Integer) As Integer
        Dim iCnt As Integer
        Dim iCount As Integer
        Dim iEditCnt As Integer
        ' Grows by one element per matching V50 slot and holds, in ascending order, the destList
        ' indexes that will be overwritten.
        Dim aryIndex() As Integer = Nothing
        iCount = 0

        'Index初期化
        iCnt = 0
        ' Number of source records written so far; it is also the next position to use in aryIndex
        ' and becomes the return value.
        Dim count As Integer = 0

        'V50追加された情報(インデックス値を取得)を元の値は維持Source->Dest計算

        With destList
            ' Nothing is copied and 0 is returned unless intStartIndex lies before the end of
            ' destList. One entry at or after it is enough for it to be checked.
            If intStartIndex < .Count Then
                ' The scan runs from intStartIndex through the last entry, so entries before
                ' intStartIndex are never overwritten.
                For iCnt = intStartIndex To .Count - 1
                    ' Only V50 entries flagged Appended or Registered are candidates for
                    ' overwriting; entries with any other flag keep their data.
                    If .Item(iCnt).EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                        .Item(iCnt).EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' ReDim Preserve keeps the indexes already gathered while making room for
                        ' one more.
                        ReDim Preserve aryIndex(iCount)
                        aryIndex(iCount) = iCnt
                        iCount = iCount + 1
                    Else
                        Continue For
                    End If
                Next
                '更新分のコピー
                If iCount > 0 Then
                    ' Example: destList has 5 entries, intStartIndex is 2, and entries 2, 3 and 4
                    ' are Appended, some other flag, and Registered, so aryIndex is {2, 4} and
                    ' iCount is 2. If the sourceList flags are Modified, some other flag,
                    ' Registered and Deleted, the first goes to slot 2, the second is skipped, the
                    ' third goes to slot 4, and the loop exits at the fourth, returning 2.
                    For Each sourceItem As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        ' The unqualified EEditFlag here resolves through the imported V512s enum,
                        ' whereas the V50 check above names the V50 enum in full.
                        Select Case sourceItem.EditFlag
                            ' Registered, Modified and Deleted V512s records are copied; records
                            ' with any other flag are passed over without using up a slot.
                            Case EEditFlag.Registered _
                                , EEditFlag.Modified _
                                , EEditFlag.Deleted

                                ' The dest entry is written in place, so the returned reference is
                                ' not needed. Once every gathered slot is filled, the remaining
                                ' entries are left out.
                                If count >= iCount Then Exit For
                                ' ConvertItem replaces the slot's TrackSetting and, when the
                                ' source has one, its TrackCounter, and sets the slot's EditFlag
                                ' from the source, so the slot's old flag is not kept.
                                ConvertItem(sourceItem, .Item(aryIndex(count)))
                                count = count + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
        End With
        'インデックスを返す
        iEditCnt = count
        ' The count can be lower than iCount when sourceList has fewer edited records than there
        ' are candidate slots; the unused slots are left as they were.
        Return iEditCnt


    End Function
#End Region


#Region "<<項目コピー>>(V512s->V50)"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     V512sの情報をV50の情報に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後(省略可)</param>
    ''' <returns>Dest情報</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo _
                                  , ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) _
                        As DataObjectV50.Device.UserAuth.CTrackInfo

        ' A Nothing source yields Nothing even when dest was supplied, and dest is then left
        ' untouched.
        If source Is Nothing Then Return Nothing

        'Nothingだったら生成
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CTrackInfo

        With dest
            '省略できないコレクションクラス以外のクラスは生成してデータをコピーしてOK
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' TrackSetting above is always replaced by a newly built object, but TrackCounter is
            ' replaced only when the source has one; otherwise dest keeps whatever TrackCounter it
            ' already held.
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object is created rather than writing into the existing one, so no
                ' counter entries from a reused dest survive.
                .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    'カウンタ-のタイプ小の合計の印刷枚数
                    .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five counter lists is rebuilt in source order with the same
                    ' count, and an empty source list gives an empty V50 list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'カウンターコピー用
                    .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'カウンタープリント用
                    .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'カウンタースキャン/ファクス
                    .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    '用紙サイズ毎の合計枚数
                    .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If
            ' The edit flag is converted through CCommon.GetEditFlag rather than assigned, because
            ' the V512s and V50 flags are different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function
#End Region

#Region "<<項目コピー>>(V512s->V50)"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     V512sの情報をV50の情報に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後(省略可)</param>
    ''' <returns>Dest情報</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting _
                                              , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
                                            As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

        'Nothingだったら生成
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a caller passing a Nothing variable receives the new object
        ' through it as well as through the return value. Scalar fields are copied directly, while
        ' nested groups such as TotalPrint and BwPrint are written into dest's existing
        ' sub-objects, not replaced.
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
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
            '機能制限
            With .FunctionLimit
                ' The V50 function-limit strings are derived from the two print switches. Allowing
                ' colour printing gives "All" whatever the black-and-white switch is,
                ' black-and-white alone gives "BlackOnly", and neither gives "Off". Example:
                ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy, print-send and
                ' print all to "BlackOnly".
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                ' Fax sending and scanning are never set to "Off"; without colour sending they
                ' fall back to "BlackOnly".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With
            ''カスタムパターン(コピー)
            With .CopyCustomPattern
                ' Custom copy and scan patterns are always disabled here, whatever the source
                ' holds.
                .IsEnable = False

            End With
            ''スキャンカスタムパターン
            With .ScanCustomPattern
                .IsEnable = False

            End With

        End With
        Return dest

    End Function
#End Region

#Region "<<項目コピー>>(V512s->V50)"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     V512sの情報をV50の情報に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後(省略可)</param>
    ''' <returns>Dest情報</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                            As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        'Nothingだったら生成
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        ' Copies counter type and count one-to-one. Because dest is ByRef, a Nothing argument
        ' variable is replaced by the new object.
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function
#End Region

#Region "<<項目コピー>>(V512s->V50)"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     V512sの情報をV50の情報に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後(省略可)</param>
    ''' <returns>Dest情報</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter _
                                          , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        'Nothingだったら生成
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        ' Same one-to-one copy as ConvertTypeCounter, keyed by paper size code instead of counter
        ' type.
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function
#End Region



End Class
End Namespace
