' Converts user-authentication track data from the V611 object model to the V421 one.
' CreateCollection builds a fresh destination list, while MoveCollection writes converted source
' items over existing destination entries flagged Appended or Modified, pairing them in order.
' Both go through ConvertItem, which calls ConvertTrackSetting for the settings and the two
' counter converters for each counter list. The setting and counter converters fill a given
' destination object, or create one when passed Nothing, and return it.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV421.Common

Namespace V611toV421.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Builds a new list with one freshly created destination item per source item, in source
        ''' order. An empty source gives an empty list, and a Nothing item yields a Nothing entry
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection
            Dim destList As New DstAuth.CTrackInfoCollection

            For Each item As SrcAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites in place the destination entries from intStartIndex onward whose flag is
        ''' Appended or Modified, using the source items flagged Registered, Appended or Modified.
        ''' The n-th qualifying source item goes to the n-th qualifying slot, and the number
        ''' overwritten is returned. Example: with start 2 and destination flags Appended,
        ''' Registered, Modified at 2, 3 and 4, slots 2 and 4 are collected. Three qualifying source
        ''' items then fill those two slots, the third stops the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, _
                                                 ByRef destList As DstAuth.CTrackInfoCollection, _
                                                 ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Holds the destination positions to refill; it stays Nothing when none qualify.
            Dim intIndex() As Integer = Nothing
            Dim intIndexCount As Integer = 0
            Dim intCount As Integer = 0
            Dim retCount As Integer

            With destList
                '▽2010/08/18 SDCアプリでDeviceCounterで部数カウントを加算する処理がおかしいバグ対応 start of the block ------------------------------------------------------------------------------
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        '△2010/08/18 SDCアプリでDeviceCounterで部数カウントを加算する処理がおかしいバグ対応  end  of the block ------------------------------------------------------------------------------


                        Select Case .Item(i).EditFlag       'CopyやConvertItemで返されていなくても、destlistに書き込むべきものは追記する
                            Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                                ' Grows the index array by one slot per match so it holds exactly
                                ' intIndexCount entries.
                                ReDim Preserve intIndex(intIndexCount)
                                intIndex(intIndexCount) = i
                                intIndexCount += 1                    'index要素数のカウント

                        End Select
                    Next i

                    ' Skipped when no slot qualifies, so the source list is not walked at all.
                    If intIndexCount > 0 Then
                        For Each rtn As SrcAuth.CTrackInfo In sourceList
                            Select Case rtn.EditFlag
                                ' Source items with other flags are passed over without using up a
                                ' destination slot.
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                                    ' Once every collected slot is filled, further source items
                                    ' are ignored, so the return value never exceeds the number of
                                    ' slots.
                                    If intCount >= intIndexCount Then Exit For
                                    ' The returned object is discarded because ConvertItem fills
                                    ' the passed destination item itself.
                                    ConvertItem(rtn, .Item(intIndex(intCount)))
                                    intCount = intCount + 1

                            End Select
                        Next
                    End If
                End If

            End With

            retCount = intCount

            Return retCount
        End Function

        ''' <summary>
        ''' Fills dest, or a new item when dest is Nothing, from source and returns it; a Nothing
        ''' source returns Nothing without touching dest. TrackSetting is always replaced by a newly
        ''' built object. TrackCounter is replaced only when the source has one, so an existing
        ''' destination counter survives a source that has none.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, _
                            ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DstAuth.CTrackInfo

            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If source.TrackCounter IsNot Nothing Then
                    ' Each counter list is rebuilt from scratch rather than merged, so old entries
                    ' on a reused destination are dropped. Every source list must be non-Nothing,
                    ' and an empty one gives an empty list.
                    .TrackCounter = New DstParam.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New DstParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        .CopyCounterList = New DstParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        .PrintCounterList = New DstParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i
                    End With
                End If

                ' The flag goes through CCommon.GetEditFlag because the two models use separate
                ' EEditFlag enumerations.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the track settings, then derives the print and send permissions from the source
        ''' FunctionLimit strings, which replace the IsPrint and IsSend values copied earlier. The
        ''' source and its nested setting objects are read without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, _
                                    ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting

            If dest Is Nothing Then dest = New DstParam.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                With .TotalPrint        'Boxの枚数を加算しないカウント
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '権限変更の場合に必要な情報
                'ColorPrint : CPCRSのLimitON/OFFとValue
                'BwPrint    : CPCRSのLimitON/OFFとValue
                'ColorSend  : CPCRSのLimitON/OFFとValue

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This value is always overwritten by the FunctionLimit mapping below.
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

                '41定義書では DAのデバイス機能制限(CGLimitInfo)が ALL/BlackOnly/Not equals the standards とある箇所を
                '42定義書では  CPCRS[ON.OFF]でのカラー印刷できる ON
                '42定義書では BWPのPrintCounterAccumulationOnly[ON.OFF]でのモノクロ印刷できる ON,OFF
                'に情報の幅が豊かになるので、仮に
                ' Not equals the standards は【CPCRSのLimitON/OFFのデータと】モノクロ印刷を可能にする=ON
                ' ALL はカラー、モノクロともに印刷を可能にする=ON
                ' 変換元(41)にライセシスの情報は無い

                ' 【】で囲った添付資料記載の補足部分を追記する事で
                ' Not equals the standardsの意味するところは、「プリントコントリビュートシステムライセンスが登録されていない場合」と「プリントコントリビュートシステムライセンス登録され、かつパーミッションのプリント拡張機能が実施に設定されている場合」
                ' ALLとはプリントコントリビュートシステムライセンスが登録されている場合
                ' となる。その為CPCRSの情報が必須となる。しかし、この関数が実施される時点でのCTrackSettingにはCPCRSデータが取得できない。
                ' と思われる。
                ' そこで苦肉の策として、MultiUser?Accountのライセンスがある場合このNode以下関数が呼ばれない事を前提に作業を行っているコードを
                ' カラー印刷可がTrueならOK,モノクロだけならNG
                ' を常に実施とする、駄目かもしれないがベターなコードを提案する
                '以上23-02-05
                Dim source2 As SrcParam.CFunctionLimit = source.FunctionLimit
                ' If any of the three print-related limits equals "All", both colour and
                ' black-and-white printing are allowed. Failing that, any "BlackOnly" allows
                ' black-and-white only, and anything else, including Nothing, denies both.
                ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True, since
                ' "All" is checked first. The comparison is case-sensitive, so "all" counts as
                ' neither.
                If "All".Equals(source2.EnableCopy2) OrElse "All".Equals(source2.EnablePrintSend2) OrElse "All".Equals(source2.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(source2.EnableCopy2) OrElse "BlackOnly".Equals(source2.EnablePrintSend2) OrElse "BlackOnly".Equals(source2.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                'Send機能　add 23-02-05
                If "All".Equals(source2.EnableFaxSend2) OrElse "All".Equals(source2.EnableScan2) Then
                    ' Colour sending is allowed only when fax send or scan is "All"; "BlackOnly"
                    ' or any other value turns it off, replacing the copied IsSend.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, a caller passing a variable also gets the new object back in it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                           ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
            If dest Is Nothing Then dest = New DstParam.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for per-size counts keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                          ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
            If dest Is Nothing Then dest = New DstParam.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
