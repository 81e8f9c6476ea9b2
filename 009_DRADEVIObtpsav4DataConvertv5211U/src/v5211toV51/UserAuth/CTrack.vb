' Converts user-auth track records from the V5211 data model into the V51 model. CreateCollection
' builds a fresh destination list. MoveCollection instead writes converted source records over
' existing destination entries that are flagged Modified or Appended. Both go through ConvertItem,
' which rebuilds the setting through ConvertTrackSetting and each counter list through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome and the app option are passed down
' unchanged and affect output only inside ConvertTrackSetting, and all methods are Shared with no
' state kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Namespace v5211toV51.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' リストの複製を実施
        ''' </summary>
        ''' <param name="sourceList">複製元リスト</param>
        ''' <param name="oAppOption">オーバーレイオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As CTrackInfoCollection _
            , ByVal oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
        ) As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection

            Dim oList As New v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection

            For Each oItem As CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new object for each
                ' element. A Nothing element in sourceList is added as Nothing, because
                ' ConvertItem returns Nothing for it.
                oList.Add(ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return oList

        End Function

        ''' <summary>
        ''' リストの一括変換を実施
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">処理開始インデックス</param>
        ''' <param name="oAppOption">オーバーレイオブジェクト</param>
        ''' <returns>処理済み件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As CTrackInfoCollection _
            , ByRef destList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
        ) As Integer

            ' intIndexList holds the destination indices that may be overwritten, and intCount is
            ' its length. intDestIndex counts the entries actually written and becomes the return
            ' value.
            Dim i, intCount As Integer
            Dim intIndexList() As Integer = Nothing

            intCount = 0
            Dim intDestIndex As Integer = 0

            With destList
                ' Returns 0 without touching destList when intStartIndex is past the last index of
                ' destList.
                If intStartIndex > .Count - 1 Then Return 0

                ' Only entries from intStartIndex onward are scanned. Entries whose flag is
                ' neither Modified nor Appended leave through Continue For, so they are never
                ' collected and never overwritten.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                            '追加または更新
                            '後続に追加
                        Case Else
                            '何もしない
                            Continue For
                    End Select
                    ' The array grows by one slot per match, so its length always equals intCount.
                    ReDim Preserve intIndexList(intCount)
                    intIndexList(intCount) = i
                    intCount += 1
                Next

                ' With no eligible slots, nothing is converted and 0 is returned.
                If intCount > 0 Then
                    ' Source records are paired with the collected slots in order. Example:
                    ' destList has 5 entries, intStartIndex is 2, and entries 2 and 4 are
                    ' Appended, so intIndexList is {2, 4}. With three Registered source records,
                    ' the first goes into entry 2 and the second into entry 4. The third hits Exit
                    ' For, and 2 is returned.
                    For Each oItem As CTrackInfo In sourceList
                        Select Case oItem.EditFlag
                            ' Source records with any other flag are skipped and use up no slot.
                            Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Appended
                                '同一ＩＤが存在する場合は、上書きなので、同じインデックスを対象にする
                                If intDestIndex >= intCount Then Exit For
                                ' Conversion happens in place on the existing destination object,
                                ' so the return value is not needed. Fields that ConvertItem does
                                ' not set keep their old values.
                                ConvertItem(oItem, .Item(intIndexList(intDestIndex)), oAppOption, IsMonochrome)
                                intDestIndex += 1
                            Case Else
                                '何もしない
                        End Select
                    Next

                End If
            End With

            ' The result is at most the number of eligible slots. It is smaller when sourceList
            ' holds fewer Registered, Modified or Appended records than that.
            Return intDestIndex

        End Function

        ''' <summary>
        ''' 項目単位の変換を実施
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">オーバーレイオブジェクト</param>
        ''' <returns>設定後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As CTrackInfo _
            , ByVal dest As v4.DataObjectV51.Device.UserAuth.CTrackInfo _
            , ByVal oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
        ) As v4.DataObjectV51.Device.UserAuth.CTrackInfo

            ' A null source yields Nothing rather than an empty destination.
            If source Is Nothing Then Return Nothing

            ' When a dest is supplied, that same instance is mutated and returned.
            If dest Is Nothing Then dest = New v4.DataObjectV51.Device.UserAuth.CTrackInfo

            With dest

                ' TrackSetting is always replaced by a new object, because Nothing is passed as
                ' its dest, so any setting object dest held before is dropped. source.TrackSetting
                ' is read without a null check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left untouched. For a
                ' reused destination, this means its old counters remain.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New v4.DataObjectV51.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' Each of the five counter lists is replaced by a new collection and
                        ' filled element by element, keeping the source order and count. The
                        ' source lists are read without null checks.
                        .TotalCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag rather
                ' than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is carried over so the destination record keeps the
                ' same pending action as the source.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 追跡情報設定の項目単位の変換を実施
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">オーバーレイオブジェクト</param>
        ''' <returns>設定後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As CTrackSetting _
            , ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting _
            , ByVal oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
        ) As v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object.
            If dest Is Nothing Then dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                '[4.6]追跡情報追加
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                '[4.6]END

                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' source.ColorSend, source.BoxNumberLimit and source.FunctionLimit are
                ' dereferenced directly, so they must be set on the source.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' All four box-number limit fields are copied as they are, with no range check or
                ' conversion.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Because of AndAlso, oAppOption is read only when IsMonochrome is True, so a
                    ' Nothing option is tolerated for color devices. Example: on a monochrome
                    ' device with BulkFunctionConvertTrueIsColor False, an EnableCopy2 of "All"
                    ' becomes "BlackOnly". "BlackOnly" or any other value is copied unchanged, and
                    ' EnablePrint2 follows the same rule.
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'モノクロ複合のコピー設定のALLは読み込まない

                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                    Else
                        '対象外
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                End With
                ' These three flags end up True for every record whatever the source holds, which
                ' includes replacing the ColorSend.IsSend value copied earlier.
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True
                .ColorSend.IsSend = True
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 項目単位の変換を実施
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>設定後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As CTypeCounter _
            , ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter _
        ) As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            ' The destination is created only when none is given, then the counter type and count
            ' are copied as they are.
            If dest Is Nothing Then dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 項目単位の変換を実施
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>設定後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As CSizeCounter _
            , ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter _
        ) As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            ' This follows the same pattern as ConvertTypeCounter, keyed by SizeCode instead of
            ' counter type.
            If dest Is Nothing Then dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
