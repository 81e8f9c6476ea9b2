' Converts user-authentication track records from the v5211 data objects into the v32 data
' objects. CreateCollection builds a new destination collection by converting every source item,
' while MoveCollection writes converted source records into existing destination rows flagged
' Modified or Appended. ConvertItem handles one record: it hands the setting block to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each
' converter creates its destination when given Nothing, otherwise overwrites fields on the object
' passed in, and returns it. No state is kept between calls.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon

Namespace v5211toV32.UserAuth

    Public Class CTrack


#Region "Create collection"

        ''' <summary>
        ''' 変換用作成メソッド
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' Every item is converted with a Nothing destination, so each result is a new object.
            ' A Nothing source item is added as Nothing, an empty source gives an empty
            ' collection, and sourceList itself must not be Nothing or the For Each throws.
            Dim NewCollection As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            For Each OldObject As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                NewCollection.Add(CTrack.ConvertItem(OldObject, Nothing))
            Next
            Return NewCollection
        End Function

        ''' <summary>
        ''' second object->first object
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intDestIndexBuf As Integer
            Dim intCopyCount As Integer = 0
            Dim intIndex As Integer = 0
            ' Holds the destination row indexes that will receive data, growing by one slot per
            ' flagged row; it stays Nothing when no row qualifies.
            Dim intDestIndex() As Integer = Nothing

            With destList
                'ｺﾋﾟｰしたデータをoriginに埋め込み
                If intStartIndex <= .Count - 1 Then
                    ' Example: rows flagged None, Modified, None, Appended, Modified with
                    ' intStartIndex 1 give intDestIndex {1, 3, 4} and intCopyCount 3.
                    For i = intStartIndex To .Count - 1
                        'コピーするレコード検索
                        If .Item(i).EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified _
                            OrElse .Item(i).EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended Then

                            ReDim Preserve intDestIndex(intCopyCount)
                            intDestIndex(intCopyCount) = i
                            intCopyCount += 1
                        End If
                    Next

                    If intCopyCount > 0 Then
                        'ｺﾋﾟｰしたデータをoriginに埋め込み
                        For Each oldObj As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                            ' Source records with the None flag are also written. The n-th
                            ' qualifying source record goes into the n-th flagged destination row,
                            ' so both lists must be in the same order. Once the intCopyCount rows
                            ' are used up, the remaining qualifying source records are skipped.
                            Select Case oldObj.EditFlag
                                ' Only Modified, Registered and Appended source records use up a
                                ' destination row; a record with any other flag is passed over and
                                ' takes no row.
                                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If intIndex >= intCopyCount Then Exit For
                                    ' The flagged destination row is updated in place, so the
                                    ' returned object can be ignored; its TrackSetting and, when
                                    ' the source has one, its TrackCounter are replaced by new
                                    ' objects.
                                    ConvertItem(oldObj, .Item(intDestIndex(intIndex)))
                                    intIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of destination rows filled, the smaller of the qualifying source
            ' count and intCopyCount; with three flagged rows and two qualifying source records it
            ' returns 2.
            Return intIndex
        End Function


#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' ユーザー認証登録画面で使用するデータ様式へ変換(1件分)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so an
                ' existing setting on dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest keeps whatever TrackCounter it already had.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each of the five counter lists is replaced by a new collection filled in
                        ' source order; every source list must be non-Nothing because its Count is
                        ' read.
                        .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The two versions use separate EditFlag enum types, so the value is mapped
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ユーザー認証登録画面で使用するデータ様式へ変換
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so an object created here also reaches the caller's variable. source
            ' and its ColorSend, BoxNumberLimit and FunctionLimit, and dest's ColorSend,
            ' BoxNumberLimit, ColorPrint and BwPrint must all exist or the member reads throw.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                With .ColorSend
                    ' This copied value is always overwritten below by the rule derived from
                    ' FunctionLimit.
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' "All" in either the copy or the print limit grants colour and
                    ' black-and-white printing; failing that, "BlackOnly" in either grants
                    ' black-and-white only; anything else, including Nothing, grants neither.
                    ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" sets both to True
                    ' because "All" is tested first. String.Equals is case-sensitive, so "all"
                    ' would fall to the last branch.
                    If ("All".Equals(.EnableCopy2)) OrElse _
                        ("All".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Colour sending is allowed only when fax send or scan is "All"; "BlackOnly"
                    ' or any other value sets it to False.
                    If ("All".Equals(.EnableFaxSend2)) OrElse _
                        ("All".Equals(.EnableScan2)) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

#End Region

#Region "ConvertStatistics"

        ''' <summary>
        ''' 集計情報変換処理(Type)
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count; a given dest is overwritten in place, and because
            ' dest is ByRef a new object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 集計情報変換処理(Size)
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and count; source must not
            ' be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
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
