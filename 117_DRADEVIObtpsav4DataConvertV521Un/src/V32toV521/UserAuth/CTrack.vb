' Converts user-auth track records, meaning a track's settings plus its per-type and per-size
' counters, from the v3.2 object model to the v5.2.1 model. CreateCollection builds a new
' destination list, while MoveCollection writes converted items into chosen slots of an existing
' destination list. Both go through ConvertItem, which calls ConvertTrackSetting for the setting
' and ConvertTypeCounter or ConvertSizeCounter for each counter entry. All methods are Shared and
' keep no state between calls. ConvertTrackSetting also derives the v5.2.1 colour-mode limits from
' the v3.2 print and send switches.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V32toV521.Common
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v5_2_1 = DRADEVIO.bt.psa.v4.DataObjectV521


Namespace V32toV521.UserAuth
    Public Class CTrack
#Region "変換メソッド"

        ''' <summary>
        ''' コレクションの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks>新しいコレクションを作成して返す</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3_2.Device.UserAuth.CTrackInfoCollection) As v5_2_1.Device.UserAuth.CTrackInfoCollection
            ' The result is always a fresh collection with one entry per source element, in source
            ' order; an empty source yields an empty collection.
            Dim destList As New v5_2_1.Device.UserAuth.CTrackInfoCollection

            Dim srcItem As v3_2.Device.UserAuth.CTrackInfo
            For Each srcItem In sourceList
                ' Passing Nothing makes ConvertItem allocate a new item; a Nothing source element
                ' is added as a Nothing entry because ConvertItem returns Nothing for it.
                destList.Add(CTrack.ConvertItem(srcItem, Nothing))
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' コレクションの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始インデクス(0オリジン)</param>
        ''' <returns>終了インデックス+1(次のDESTのstartIndex)</returns>
        ''' <remarks>destList末尾以降のデータはEditFlag=EDIT_MODIFIEDとする</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3_2.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v5_2_1.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intCount counts source items written into destination slots and becomes the return
            ' value; intSetCount counts the eligible slots found.
            Dim intCount As Integer
            Dim n, intSetCount As Integer
            ' Holds the indexes of destination slots that may receive data, grown one element at a
            ' time with ReDim Preserve in the order they are found.
            Dim arySetIndexes() As Integer = Nothing

            intSetCount = 0
            intCount = 0
            ' When intStartIndex is past the last destination element, nothing is scanned or
            ' written and the function returns 0.
            With destList
                'VersionUpで追加された要素には変更フラグを立てる
                If intStartIndex <= .Count - 1 Then
                    For n = intStartIndex To .Count - 1
                        ' Only slots whose EditFlag is Modified are recorded; a slot with any
                        ' other flag is skipped through Continue For.
                        Select Case .Item(n).EditFlag
                            Case v5_2_1.Device.Common.CEnumDefine.EEditFlag.Modified
                                'SourceにExtしているKeyがあったら、設定対象
                            Case v5_2_1.Device.Common.CEnumDefine.EEditFlag.Modified
                                'SourceにExtしているKeyがあったら、設定対象
                            Case Else
                                '変更対象外
                                Continue For
                        End Select
                        '先頭位置からは見つかった順にセット
                        ReDim Preserve arySetIndexes(intSetCount)
                        arySetIndexes(intSetCount) = n
                        intSetCount = intSetCount + 1
                    Next
                    ' With no eligible slots, the source list is not read at all.
                    If intSetCount > 0 Then
                        Dim srcItm As v3_2.Device.UserAuth.CTrackInfo
                        ' Source items are matched to recorded slots in order, so the k-th
                        ' Modified source item goes into the k-th recorded slot. Example: with
                        ' slots recorded at indexes 3 and 5 and three Modified source items, the
                        ' first goes to 3, the second goes to 5, and the third ends the loop.
                        For Each srcItm In sourceList
                            'DEST値へのコピー
                            Select Case srcItm.EditFlag
                                Case v3_2.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        v3_2.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        v3_2.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'データセット
                                    If intCount >= intSetCount Then Exit For
                                    ' ConvertItem overwrites the existing destination object in
                                    ' place, so the slot keeps the same object in destList; source
                                    ' items with other flags are skipped and do not use up a slot.
                                    ConvertItem(srcItm, .Item(arySetIndexes(intCount)))
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The returned value is the number of source items copied, from 0 up to the number of
            ' recorded slots.
            MoveCollection = intCount
        End Function

        '項目変換処理
        ''' <summary>
        ''' クラスの変換処理
        ''' </summary>
        ''' <param name="source">変換前のクラスオブジェクト</param>
        ''' <param name="dest">変換後のクラスオブジェクト(存在しない場合はNothing)</param>
        ''' <returns>変換後のクラスオブジェクト</returns>
        ''' <remarks>destがNothing場合は新規オブジェクトを作成して返す</remarks>
        Public Shared Function ConvertItem(ByVal source As v3_2.Device.UserAuth.CTrackInfo, ByVal dest As v5_2_1.Device.UserAuth.CTrackInfo) As v5_2_1.Device.UserAuth.CTrackInfo
            Dim n As Integer
            ' A Nothing source returns Nothing without creating or touching dest.
            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If
            If dest Is Nothing Then
                ' dest is ByVal, so a newly created object reaches the caller only through the
                ' return value.
                dest = New v5_2_1.Device.UserAuth.CTrackInfo
            End If

            ' TrackSetting is converted with Nothing, which always builds a new setting object
            ' that replaces whatever dest held instead of updating it in place.
            With dest
                'TrackSetting
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no TrackCounter, dest keeps its existing TrackCounter, which
                ' is Nothing on a newly created item.
                If Not source.TrackCounter Is Nothing Then
                    'TrackCounter
                    .TrackCounter = New v5_2_1.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        n = 0
                        ' Each counter list is replaced by a new collection filled in source
                        ' order, so old entries in dest are discarded; each of the five source
                        ' lists must be non-Nothing because its Count is read.
                        .TotalCounterList = New v5_2_1.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(n), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New v5_2_1.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(n), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New v5_2_1.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(n), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New v5_2_1.Device.UserAuth.Parameter.CTypeCounterCollection
                        For n = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(n), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New v5_2_1.Device.UserAuth.Parameter.CSizeCounterCollection
                        For n = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(n), Nothing))
                        Next

                    End With
                End If
                ' The edit flag is translated between the two enum types by CCommon.GetEditFlag
                ' rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With


            ConvertItem = dest


        End Function

        ''' <summary>
        ''' クラスの変換処理
        ''' </summary>
        ''' <param name="source">変換前のクラスオブジェクト</param>
        ''' <param name="dest">変換後のクラスオブジェクト</param>
        ''' <returns>変換後のクラスオブジェクト</returns>
        ''' <remarks>destがNothing場合は新規オブジェクトを作成して返す</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3_2.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v5_2_1.Device.UserAuth.Parameter.CTrackSetting) As v5_2_1.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so when it is Nothing the caller's variable is also set to the new
            ' object, as well as the object being returned.
            If dest Is Nothing Then
                dest = New v5_2_1.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' source is read without a Nothing check, so callers must not pass Nothing.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'TotalPrint
                With .TotalPrint
                    ' The nested With blocks write into sub-objects that dest already holds rather
                    ' than creating them, and the matching sub-objects of source must exist.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'FunctionLimit
                With .FunctionLimit
                    ' Copy, print-send and print get "All" whenever colour printing is on,
                    ' "BlackOnly" when only black-and-white printing is on, and "Off" when both
                    ' are off. Example: ColorPrint.IsPrint True with BwPrint.IsPrint False gives
                    ' "All" for all three.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan are never set to "Off" here: colour sending on gives
                    ' "All", and colour sending off gives "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With
                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With


            End With
            ConvertTrackSetting = dest

        End Function

        ''' <summary>
        ''' カウンタークラスの変換処理
        ''' </summary>
        ''' <param name="source">変換前のクラスオブジェクト</param>
        ''' <param name="dest">変換後のクラスオブジェクト</param>
        ''' <returns>変換後のクラスオブジェクト</returns>
        ''' <remarks>destがNothing場合は新規オブジェクトを作成して返す</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3_2.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v5_2_1.Device.UserAuth.Parameter.CTypeCounter) As v5_2_1.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef, so a Nothing dest is replaced by a new counter in the caller's
            ' variable as well as in the return value.
            If dest Is Nothing Then
                dest = New v5_2_1.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and count are copied, and source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            ConvertTypeCounter = dest

        End Function

        ''' <summary>
        ''' カウンター（サイズ別）クラスの変換処理
        ''' </summary>
        ''' <param name="source">変換前のクラスオブジェクト</param>
        ''' <param name="dest">変換後のクラスオブジェクト</param>
        ''' <returns>変換後のクラスオブジェクト</returns>
        ''' <remarks>destがNothing場合は新規オブジェクトを作成して返す</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3_2.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v5_2_1.Device.UserAuth.Parameter.CSizeCounter) As v5_2_1.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, copying the size code and count into
            ' dest and creating dest when it is Nothing.
            If dest Is Nothing Then
                dest = New v5_2_1.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With
            ConvertSizeCounter = dest

        End Function


#End Region

    End Class
End Namespace
