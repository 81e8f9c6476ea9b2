' Converts track data from the V511s object model into the V5211 object model, one track at a time
' or as a whole list. CreateCollection builds a new destination list by calling ConvertItem once
' per source track with no destination object. MoveCollection instead finds the edited entries
' already in a destination list and overwrites them in place, pairing them by order with the
' edited source tracks. ConvertItem hands the track setting to ConvertTrackSetting and each
' counter element to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed
' down unchanged and is read only where the function limits are derived. All members are Shared
' and no state is kept between calls.
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V511stov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V511stov5211.UserAuth
''' <summary>
''' CTrack  生成データクラスです。
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' TrackInfoCollectionを生成します。（全件）
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V511s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V5211.Device.UserAuth.CTrackInfoCollection
        ''空のコレクションクラスを生成
        Dim destList As New V5211.Device.UserAuth.CTrackInfoCollection
        ''リスト数分繰り返し
        Dim source As V511s.Device.UserAuth.CTrackInfo
        ' Each source track is converted with Nothing as the destination, so every entry is a new
        ' object. An empty source gives an empty list. A Nothing source item makes ConvertItem
        ' return Nothing, and that Nothing is what gets passed to Add.
        For Each source In sourceList
            ''アイテムを追加
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' TrackInfoCollectionを移し変えます。（編集分）
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V511s.Device.UserAuth.CTrackInfoCollection, ByRef destList As V5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        ''取得した配列を格納する配列
        Dim aryIndex() As Integer = Nothing
        Dim aryIndexL As Integer = 0
        ''再格納用にlistから順序を取得する為のカウンタ
        Dim ccnt As Integer = 0
        ''編集対象のindexと配列番号を取得
        With destList
            ' The scan runs only when intStartIndex is below Count. With Count 5, start
            ' indexes 0 to 4 are scanned, while 5 or more return 0 and leave the list as it was.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    ''変換元がEditのものの配列を取得
                    Select Case .Item(i).EditFlag
                        ' Only destination entries flagged Modified or Appended in the V5211 enum
                        ' are collected. Example: start 1 with entry 1 Modified, entry 2 unflagged
                        ' and entry 3 Appended gives aryIndex {1, 3} and aryIndexL 2.
                        Case V5211.Device.Common.CEnumDefine.EEditFlag.Modified, V5211.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve aryIndex(aryIndexL)
                            aryIndex(aryIndexL) = i
                            aryIndexL += 1
                    End Select
                Next
                ''変換するものが１件以上あった場合
                If aryIndexL > 0 Then
                    Dim source As V511s.Device.UserAuth.CTrackInfo
                    ' The source list is walked from its first item, not from intStartIndex.
                    ' Source items flagged Deleted count as qualifying here as well as Modified
                    ' and Appended, so they also use up destination slots.
                    For Each source In sourceList
                        ''変換元がSyncDelのアイテムは除く
                        Select Case source.EditFlag
                            Case V511s.Device.Common.CEnumDefine.EEditFlag.Modified, V511s.Device.Common.CEnumDefine.EEditFlag.Deleted, V511s.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Pairing is by position: the n-th qualifying source item goes
                                ' into the n-th collected destination index. Example: destination
                                ' hits at 2 and 5 take the first and second qualifying source
                                ' items. Both lists must keep their edited items in the same
                                ' order. Once the collected indexes are used up, the remaining
                                ' qualifying items are skipped. The return
                                ' value is dropped because the existing destination object is
                                ' changed in place.
                                If ccnt >= aryIndexL Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' writes into it and creates nothing new. Its TrackSetting and
                                ' counter lists are still swapped for newly built objects inside
                                ' ConvertItem.
                                ConvertItem(source, destList(aryIndex(ccnt)), IsMonochrome)
                                ccnt += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns how many destination entries were overwritten, which is never more than
        ' aryIndexL. It is 0 when the start index is out of range or no edited entries were found.
        Return ccnt
    End Function

    ''' <summary>
    ''' TrackInfo変換します。
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V511s.Device.UserAuth.CTrackInfo, ByVal dest As V5211.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V5211.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing at once, and any dest passed in is left unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        ' dest is ByVal, so a caller only sees a newly created object through the return value.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.CTrackInfo
        End If
        ' TrackSetting is always rebuilt because Nothing is passed as its destination. Any setting
        ' object already on dest is replaced, and source.TrackSetting must not be Nothing.
        With dest
            ''TrackSetting 
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ''TrackCounter 
            If source.TrackCounter IsNot Nothing Then
                ' The counter block is converted only when the source has one. Otherwise dest
                ' keeps whatever TrackCounter it already held.
                .TrackCounter = New V5211.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    ''TrackID 
                    .TrackID = source.TrackCounter.TrackID
                    ''TrackType 
                    .TrackType = source.TrackCounter.TrackType

                    ''TotalCounterList 
                    Dim iSourceCollectionIndex As Integer = 0
                    ' Each counter list is replaced by a new collection and filled in source
                    ' order, one converted element per source element. Every source sub-list must
                    ' therefore be non-Nothing.
                    .TotalCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''CopyCounterList 
                    .CopyCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''PrintCounterList 
                    .PrintCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''ScanFaxCounterList 
                    .ScanFaxCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''TotalSizeCounterList 
                    .TotalSizeCounterList = New V5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For iSourceCollectionIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iSourceCollectionIndex), Nothing))
                    Next
                End With
            End If
            ''EditFlag 
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ''IsExecuteCounterClear 
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function


    ''' <summary>
    ''' TrackSetting変換します。
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V5211.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As V5211.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so an object created here is also written back into the caller's
        ' variable. ConvertItem always passes Nothing, so it always gets a new object.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CTrackSetting
        End If
        ' Scalar fields are copied as they are. The nested ColorSend, BoxNumberLimit,
        ' FunctionLimit, CopyCustomPattern and ScanCustomPattern objects are not created here, so
        ' dest must already hold them.
        With dest
            ''TrackID 
            .TrackID = source.TrackID
            ''TrackType 
            .TrackType = source.TrackType
            ''TrackName 
            .TrackName = source.TrackName
            ''TrackInfo 
            .TrackInfo = source.TrackInfo
            ''EnableTrackPassword 
            .EnableTrackPassword = source.EnableTrackPassword
            ''TrackPassword 
            .TrackPassword = source.TrackPassword
            ''ColorSend 
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            ''BoxNumberLimit 
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ''FunctionLimit 
            With .FunctionLimit
                ' On a colour device, copy and print share one mapping from the source ColorPrint
                ' and BwPrint flags. If ColorPrint is True, the result is "All" whatever BwPrint
                ' is. If only BwPrint is True, the result is "BlackOnly". If neither is True, the
                ' result is "Off". Example: ColorPrint False with BwPrint True gives "BlackOnly"
                ' for both.
                If IsMonochrome = False Then
                    ''■■■■カラー機■■■■
                    ''■コピー（印刷機能は省略）
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ''■スキャン/ファックス送信（スキャン/送信機能は省略）
                    If source.ColorSend.IsSend Then
                        ' Fax and scan are never set to "Off" by this method. When IsSend is False
                        ' they still get "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ''■■■■白黒機■■■■
                    ''■コピー
                    .EnableCopy2 = "All"
                    ''■通常印刷
                    .EnablePrint2 = "All"
                    ''■ネットワークスキャン
                    If source.ColorSend.IsSend Then
                        ' On a monochrome device, copy and print are always "All" whatever the
                        ' source print flags say. Fax and scan follow the same IsSend rule as on a
                        ' colour device.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            ''CopyCustomPattern（追加機能：cmcと移行のためデフォルト値設定）
            With .CopyCustomPattern
                ' The custom patterns have no source counterpart, so every conversion sets them to
                ' disabled and overwrites any value dest already had.
                .IsEnable = False
            End With
            ''ScanCustomPattern（追加機能：cmcと移行のためデフォルト設定）
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' TypeCounter変換します。
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V5211.Device.UserAuth.Parameter.CTypeCounter) As V5211.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count. A new object is made only when dest is Nothing, and
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            ''CounterType 
            .CounterType = source.CounterType
            ''Count 
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter変換します。
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V5211.Device.UserAuth.Parameter.CSizeCounter) As V5211.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count. A new object is made only when dest is Nothing, and
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            ''SizeCode 
            .SizeCode = source.SizeCode
            ''Count 
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
