' Converts V41 user-authentication track records, meaning each track's settings plus an optional
' block of usage counters, into their V61 counterparts. CreateCollection builds a new V61
' collection of freshly created items. MoveCollection instead overwrites existing V61 rows that
' are chosen by their edit flag. Both route each item through ConvertItem, which hands the
' settings to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' Every member is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Commun
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Commun

Namespace V41toV61.UserAuth
    Public Class CTrack
#Region "Collectionの作成"
        ''' <summary>
        ''' Produces one V61 item per source item, in source order, because ConvertItem always
        ''' creates a new object when given Nothing as the destination. An empty source yields an
        ''' empty collection. A source entry that is Nothing is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV61.Device.UserAuth.CTrackInfoCollection
            Dim dest As New DataObjectV61.Device.UserAuth.CTrackInfoCollection
            Dim info As DataObjectV41.Device.UserAuth.CTrackInfo
            For Each info In sourceList
                dest.Add(ConvertItem(info, Nothing))
            Next
            Return dest
        End Function
#End Region

#Region "Collectionの移行"
        ''' <summary>
        ''' Works in two passes. The first pass records the indices, from intStartIndex onward, of
        ''' destination rows flagged Appended or Deleted; only those rows may be overwritten. The
        ''' second pass copies each Appended, Modified or Deleted source item into the next recorded
        ''' row and returns how many rows were written. Example: five destination rows,
        ''' intStartIndex 2, rows 2 and 4 Appended, so intSame = {2, 4}. Source flags Registered,
        ''' Modified, Appended, Deleted then put Modified into row 2 and Appended into row 4.
        ''' Deleted finds no slot left, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim num As Integer = 0
            ' Stays Nothing until the first matching row; each match then grows it by one slot
            ' with ReDim Preserve.
            Dim intSame() As Integer = Nothing
            Dim ret As Integer = 0
            Dim info As DataObjectV41.Device.UserAuth.CTrackInfo
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex > (.Count - 1) Then Return ret  ' 転送しないか、転送する行が存在しない場合

                ' 新規データが1件も追加されなかった場合は行追加不可と判断する
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intSame(num)
                            intSame(num) = i
                            num += 1
                    End Select
                Next
                ' With no Appended or Deleted rows at or after intStartIndex, nothing is written
                ' and 0 is returned.
                If num > 0 Then

                    ' 移行処理開始
                    For Each info In sourceList
                        Select Case info.EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 追加, 更新, 削除の場合はコピー
                                If ret >= num Then Exit For
                                ' Because a non-Nothing destination is passed, the existing row
                                ' object is updated in place and the return value can be dropped.
                                ' Its EditFlag becomes the converted source flag.
                                ConvertItem(info, .Item(intSame(ret)))
                                ret = ret + 1

                            ' Registered items, and any flag value not listed above since there is
                            ' no Case Else, consume no destination row.
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' なにもしないで次へ

                        End Select
                    Next
                End If

            End With
            Return ret
        End Function
#End Region

#Region "CTrackInfoの転送"
        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. TrackSetting is always
        ''' replaced by a new object, not written into dest's existing one. When the source has no
        ''' TrackCounter, dest keeps whatever counter it already had, which matters for rows reused
        ''' by MoveCollection.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV61.Device.UserAuth.CTrackInfo) As DataObjectV61.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.UserAuth.CTrackInfo
            End If
            Dim i As Integer
            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                '非同期運用複数Coluld 2012/06/01 add start
                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object and five new lists are built, so the result shares no
                    ' counter list with dest's previous contents. Each list is converted element
                    ' by element in index order.
                    .TrackCounter = New DataObjectV61.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With

                End If

                '非同期運用複数Coluld 2012/06/01 add end

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' Copied unchanged. EditFlag just above is mapped through CCommon.GetEditFlag
                ' rather than assigned directly.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

        ' == CTrackSettingの転送 ================================================
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object
            ' back in that variable. ConvertItem passes a literal Nothing and uses only the return
            ' value. source and its nested parts are read without Nothing checks, so they must be
            ' present.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType 'V51追加
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' Values go into the sub-objects dest already exposes; no new TotalPrint, BwPrint,
                ' ColorPrint, ColorSend or BoxNumberLimit objects are created here.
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
                ' The three print-related limits are derived from the two print flags. Both true
                ' gives "All"; only black-and-white gives "BlackOnly"; only color also gives
                ' "All"; neither gives "Off". Example: ColorPrint.IsPrint True and BwPrint.IsPrint
                ' False fall to the third branch, so copy, print-send and print all become "All".
                With .FunctionLimit

                    'V51 PrintOnly/SendOnly追加に伴うレイアウト変更のため、ColorPrint/Send IsPrint = "Off"/"On"の時、
                    '"PrintOnly"の時に設定内容が更新されないため修正
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (Not source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso (Not source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' The send side has only two outcomes. When color sending is not allowed, fax
                    ' send and scan become "BlackOnly" and are never set to "Off".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' V51追加 2012/03/02
                ' ファンクション制限カスタムパターン(コピー)
                With .CopyCustomPattern
                    ' The V41 input has no custom-pattern data, so both custom patterns are always
                    ' disabled in the result.
                    .IsEnable = False
                End With

                ' V51追加
                ' ファンクション制限カスタムパターン(スキャン)
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ' == CTypeCounterの転送 =================================================
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            ' Same fill-or-create pattern as ConvertTrackSetting: the counter type and its count
            ' are copied as they are. A Nothing source is not checked.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function
        ' == CSizeCounterの転送 =================================================
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the paper-size code and its count with the same fill-or-create pattern, again
            ' with no Nothing check on source.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With
            Return dest
        End Function
    End Class

End Namespace
