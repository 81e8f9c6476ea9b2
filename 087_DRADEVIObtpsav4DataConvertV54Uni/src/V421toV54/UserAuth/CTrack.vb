' Converts V421 user-authentication track records into V54 ones, either into a new collection or
' into chosen slots of an existing destination collection. CreateCollection and MoveCollection
' both go through ConvertItem. ConvertItem rebuilds the track settings with ConvertTrackSetting
' and, when the source has them, the counters with ConvertTypeCounter and ConvertSizeCounter.
' ConvertTrackSetting also derives the colour and black-only function permissions from the source
' print and send flags, with a separate mapping when IsMonochrome is True. MoveCollection only
' fills destination slots that already exist, pairing them in order with qualifying source
' records.
Option Explicit On 
Option Strict On

Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports SrcEditFlag = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag

Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DestEditFlag = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag

Namespace V421toV54.UserAuth
    ''' <summary>
    ''' Converts user-authentication track records from the V421 data objects to the V54 ones,
    ''' including counters, limits and the derived colour and black-only function permissions.
    ''' </summary>
    Public Class CTrack

#Region "シェアードメソッド"

        'コレクション生成
        Public Shared Function CreateCollection( _
            ByVal sourceList As SrcUserAuth.CTrackInfoCollection _
            , ByVal IsMonochrome As Boolean _
            ) As DestUserAuth.CTrackInfoCollection

            Dim destList As New DestUserAuth.CTrackInfoCollection

            'IEnumeratorオブジェクトを生成する
            'If文でカーソルの位置などを気にしなくてよい

            Dim enumurator As System.Collections.IEnumerator
            Dim item As SrcUserAuth.CTrackInfo

            ' Each item is converted into a new V54 object and appended in enumeration order. An
            ' item that is Nothing makes ConvertItem return Nothing, and that Nothing is what gets
            ' passed to Add.
            enumurator = sourceList.GetEnumerator

            'ループでコレクションの中の複数のオブジェクトを取り出していく
            Do While enumurator.MoveNext = True

                '現在のカーソルの位置にあるコレクションからオブジェクトを取り出す
                item = CType(enumurator.Current, SrcUserAuth.CTrackInfo)

                'データを追加する
                '現在のカーソル位置のオブジェクトを
                'コレクションの一番最後に足します
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))


            Loop

            Return destList

        End Function

        'コレクション移送
        Public Shared Function MoveCollection( _
            ByVal sourceList As SrcUserAuth.CTrackInfoCollection _
            , ByRef destList As DestUserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal IsMonochrome As Boolean _
            ) As Integer

            ' Returns how many destination slots were overwritten. The first pass records, in
            ' ascending order, the indexes from intStartIndex on whose EditFlag is Appended. The
            ' second pass converts each source record flagged Registered, Appended or Deleted into
            ' the next recorded slot. Example: five slots, intStartIndex 2, with slots 2 and 4
            ' Appended gives {2, 4}. Source flags Registered, other, Deleted, Appended then fill
            ' slot 2 with the first record and slot 4 with the third, skip the second, stop at the
            ' fourth, and return 2.
            Dim i As Integer

            ' Holds the destination indexes to fill. It stays Nothing when no slot qualifies,
            ' which is why the second pass is guarded by intIndex > 0.
            Dim intIndexList() As Integer = Nothing
            Dim intIndex As Integer = 0

            ' Counts the source records written so far and also serves as the position in
            ' intIndexList of the next slot to fill.
            Dim intReturnLength As Integer = 0

            With destList

                ' Only destination slots from intStartIndex on are scanned, and only when
                ' intStartIndex is at or below the last index. Otherwise no slot is collected and
                ' the method returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1

                        'CPの変換元のEditFlagの状態を調べる
                        Select Case .Item(i).EditFlag

                            'EditFlag状態：新規追加登録、変更登録の場合
                            Case DestEditFlag.Appended, DestEditFlag.Appended

                                '一時変数に好きな配列数の器を用意する
                                ReDim Preserve intIndexList(intIndex)
                                ' The slot index goes into the element just added by ReDim
                                ' Preserve, which keeps the indexes already stored.
                                intIndexList(intIndex) = i

                                '挿し込んだ数をカウントする
                                intIndex += 1

                        End Select

                    Next i
                End If

                'レングスの空きがある場合のみ処理をする
                If intIndex > 0 Then

                    Dim item As SrcUserAuth.CTrackInfo

                    'for eachのｌｉｓｔ順でのデータ取り出し（For iだと順不同）
                    'IEnumeratorオブジェクトを生成する
                    'If文でカーソルの位置などを気にしなくてよい
                    Dim enumurator As System.Collections.IEnumerator = sourceList.GetEnumerator

                    'ループでコレクションの中の複数のオブジェクトを取り出していく
                    Do While enumurator.MoveNext = True

                        '現在のカーソルの位置にあるコレクションからオブジェクトを取り出す
                        item = CType(enumurator.Current, SrcUserAuth.CTrackInfo)

                        'EditFlagの状態に前回との差分があるものは更新処理
                        Select Case item.EditFlag

                            ' Source records with any other flag are skipped and use up no slot.
                            Case SrcEditFlag.Registered, SrcEditFlag.Appended, SrcEditFlag.Deleted
                                'Stay = 差分無し　未処理
                                'NewRemove = 新規登録後削除状態（未送信)
                                'Del = 削除

                                If intReturnLength >= intIndex Then Exit Do
                                ' The return value is not needed, because ConvertItem fills the
                                ' existing slot object in place when dest is not Nothing.
                                ConvertItem(item, (.Item(intIndexList(intReturnLength))), IsMonochrome)
                                intReturnLength += 1
                        End Select

                    Loop

                End If


            End With

            Return intReturnLength

        End Function

        Public Shared Function ConvertItem( _
             ByVal source As SrcUserAuth.CTrackInfo _
            , ByVal dest As DestUserAuth.CTrackInfo _
            , ByVal IsMonochrome As Boolean _
            ) As DestUserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves dest untouched. Otherwise dest is
            ' filled, or a new object when dest is Nothing, and then returned.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DestUserAuth.CTrackInfo

            Dim i As Integer

            ' TrackSetting is replaced on every call by a newly built object, and
            ' source.TrackSetting must not be Nothing. TrackCounter is replaced only when the
            ' source has one, so a passed-in dest otherwise keeps its old counter.
            With dest

                '-- 2014/05拡張 START -- 
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                '-- 2014/05拡張 E N D --

                If source.TrackCounter Is Nothing = False Then

                    ' A new counter object is built. Each of the five counter lists is created
                    ' empty and filled element by element in index order, so dest shares no list
                    ' object with the source.
                    .TrackCounter = New DestParameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New DestParameter.CTypeCounterCollection
                        ' Each source list is read through its Count, so the list must not be
                        ' Nothing. An empty list leaves an empty destination list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        '2012/09機能UP Start
                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        '2012/09機能UP End

                        '2015機能拡張 Start
                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(UserAuth.CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                        '2015機能拡張 End
                    End With

                End If

                ' The edit flag is mapped to the V54 enum through Common.CCommon.GetEditFlag,
                ' since the source and destination flags are different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '2012/11機能UP Start counter
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                '2012/11機能UP End counter

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and hands the same object back both as
        ''' the return value and through the ByRef parameter. source and its TotalPrint, BwPrint,
        ''' ColorPrint, ColorSend and BoxNumberLimit members are read without checks.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, ByRef dest As DestParameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DestParameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DestParameter.CTrackSetting
            End If

            With dest
                ' Identity, password and limit values are copied field by field onto the
                ' sub-objects dest already holds, with no value checked or converted.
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

                With .FunctionLimit
                    ' Colour device: copy, scan and print are "All" whenever ColorPrint.IsPrint is
                    ' True, whatever BwPrint says. They are "BlackOnly" when only BwPrint.IsPrint
                    ' is True, and "Off" when neither flag is True. Example: ColorPrint False with
                    ' BwPrint True gives "BlackOnly" for all three.
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and print send depend only on ColorSend.IsSend and are never
                        ' set to "Off" on this path.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        ' Monochrome device: copy, print and print send are "All" regardless of
                        ' the source flags, while fax send and scan follow ColorSend.IsSend.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If

                End With

                'CopyCustomPattern (コピーカスタム設定 パターン)
                With .CopyCustomPattern
                    ' Both custom patterns are switched off for every converted track, whatever
                    ' the destination held before.
                    .IsEnable = False
                End With

                'ScanCustomPattern (スキャンカスタム設定 パターン)
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest
        End Function


        '-- 2014/05拡張 Start --
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter

            ' Copies counter type and count into dest, creating it when dest is Nothing. The ByRef
            ' dest receives the same object that is returned.
            If dest Is Nothing Then
                dest = New DestParameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        '2015機能拡張 Start
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
            If dest Is Nothing Then
                dest = New DestParameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
        '2015機能拡張 End

#End Region

    End Class

End Namespace
