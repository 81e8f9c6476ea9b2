' Converts user-auth track records, each holding a settings block and a set of usage counters,
' from the V51 data model to the V53 model. CreateCollection builds a new V53 collection, and
' MoveCollection overwrites chosen items of an existing one in place. Both send each item through
' ConvertItem. ConvertItem hands the settings block to ConvertTrackSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down unchanged
' until ConvertTrackSetting, where it can widen some function limits. No state is shared between
' calls.
Option Strict On
Option Explicit On
Option Infer On

Imports MD = DRADEVIO.bt.psa.v4.DataObjectV51
Imports MC = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V51toV53.UserAuth
Public Class CTrack

#Region "全てのパラメータのコレクションを変換"

    '''----------------------------------------------------------------
    ''' <summary>
    ''' 全てのパラメータのコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">[in]変換前の全てのパラメーターのコレクション</param>
    ''' <returns>変換後の全てのパラメーターのコレクション</returns>
    '''----------------------------------------------------------------
    Public Shared Function CreateCollection( _
                               ByVal sourceList As MD.Device.UserAuth.CTrackInfoCollection _
                               , ByVal IsMonochrome As Boolean) As MC.Device.UserAuth.CTrackInfoCollection

        ' The result starts empty, so it ends with one entry per source item, in source order.
        Dim ret As New MC.Device.UserAuth.CTrackInfoCollection
        Dim oTrackOld As MD.Device.UserAuth.CTrackInfo

        For Each oTrackOld In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V53 item. A Nothing source
            ' item comes back as Nothing and is added as it is.
            ret.Add(ConvertItem(oTrackOld, Nothing, IsMonochrome))
        Next

        Return ret
    End Function

    '''----------------------------------------------------------------
    ''' <summary>
    ''' 一部のコレクションを変換してコレクションに設定する
    ''' </summary>
    '''----------------------------------------------------------------
    Public Shared Function MoveCollection( _
                               ByVal sourceList As MD.Device.UserAuth.CTrackInfoCollection _
                               , ByRef destList As MC.Device.UserAuth.CTrackInfoCollection _
                               , ByVal intStartIndex As Integer _
                               , ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim aryDestIndex() As Integer = Nothing
        Dim intDestCnt As Integer
        Dim intSourceCnt As Integer
        ' Only the items of destList are changed, never the collection reference itself. Clearing
        ' this local copy at the end does not touch the caller's variable.
        Dim objDestList As MC.Device.UserAuth.CTrackInfoCollection
        Dim objTrack As MD.Device.UserAuth.CTrackInfo
        intSourceCnt = 0

        objDestList = destList
        intDestCnt = 0
        With objDestList
            ' Slots are collected only when intStartIndex is at or below the last index. With a start
            ' beyond the last item, or an empty destList, nothing is converted and 0 is
            ' returned.
            If CInt(intStartIndex) <= .Count - 1 Then
                'コレクション内のindex位置を確定
                For i = intStartIndex To .Count - 1
                    ' Only Appended or Modified destination items can receive data. Their indexes
                    ' are stored in aryDestIndex in ascending order.
                    Select Case .Item(i).EditFlag
                        Case MC.Device.Common.CEnumDefine.EEditFlag.Appended _
                             , MC.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per hit. Example: intStartIndex 2, with items
                            ' 2 to 5 flagged Appended, Registered, Modified, Appended, gives
                            ' aryDestIndex = {2, 4, 5} and intDestCnt = 3.
                            ReDim Preserve aryDestIndex(intDestCnt)
                            aryDestIndex(intDestCnt) = i
                            intDestCnt += 1

                        Case Else
                            ' ↑以外は転送対象外
                    End Select
                Next

                '変換して設定
                If intDestCnt > 0 Then
                    ' Source items whose flag is none of the three listed are skipped and do not
                    ' use up a slot.
                    For Each objTrack In sourceList
                        Select Case objTrack.EditFlag
                            Case MD.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , MD.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , MD.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The n-th source item with flag All, Add or Update is written
                                ' into the n-th Add/Update slot of destList, in order. Such
                                ' source items beyond the slots are left out.
                                If intSourceCnt >= intDestCnt Then Exit For
                                ' ConvertItem fills the existing destination object, so the item
                                ' keeps its position in destList and the return value is not
                                ' needed. Continuing the example, four qualifying source items
                                ' fill indexes 2, 4 and 5, and the fourth leaves the loop.
                                ConvertItem(objTrack, .Item(aryDestIndex(intSourceCnt)), IsMonochrome)
                                intSourceCnt += 1

                        End Select
                    Next
                End If

            End If
        End With
        objDestList = Nothing
        ' The count of destination items overwritten, which is never more than the number of
        ' collected slots.
        Return intSourceCnt
    End Function

    ''' <summary>
    ''' Maps one V51 item onto a V53 item. dest is either an existing item to overwrite or Nothing,
    ''' in which case a new item is created.
    ''' </summary>
    Public Shared Function ConvertItem( _
                                ByVal source As MD.Device.UserAuth.CTrackInfo _
                                , ByVal dest As MC.Device.UserAuth.CTrackInfo _
                                , ByVal IsMonochrome As Boolean) As MC.Device.UserAuth.CTrackInfo

        ' dest is left untouched in this case.
        If source Is Nothing Then Return Nothing

        ' dest is passed ByVal, so a newly created item reaches the caller only through the return
        ' value.
        If dest Is Nothing Then dest = New MC.Device.UserAuth.CTrackInfo

        Dim i As Integer

        With dest
            ' 特権管理
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' カウンタ
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object replaces any counter dest already held. When
                ' source.TrackCounter is Nothing, dest keeps whatever TrackCounter it had.
                .TrackCounter = New MC.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' トータルカウンタリスト
                    i = 0
                    ' Each of the five counter lists is rebuilt by index. It keeps the source
                    ' order and ends with the same count as the source list.
                    .TotalCounterList = New MC.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    ' コピーカウンタリスト
                    .CopyCounterList = New MC.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    ' プリントカウンタリスト
                    .PrintCounterList = New MC.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    ' Scan/Fax合計カウンタリスト
                    .ScanFaxCounterList = New MC.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' サイズ別カウンタリスト
                    .TotalSizeCounterList = New MC.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If


            ' The V51 and V53 edit-flag enums are separate types, so the value goes through the
            ' shared mapping helper rather than being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function
#End Region


    ''' <summary>
    ''' dest is ByRef, so an object created here is also written back to the caller's variable as
    ''' well as returned.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As MD.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As MC.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) _
                                                As MC.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New MC.Device.UserAuth.Parameter.CTrackSetting
        With dest
            ' Identity, name, info and password fields are copied value for value.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            .AccountStop = source.AccountStop

            ' トータルプリント
            With .TotalPrint
                ' The nested groups (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
                ' FunctionLimit) are written through dest's existing members. dest must already
                ' hold these sub-objects, since none is created here.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' モノクロプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' 使用ボックス数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' 機能制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' For colour devices the three values are copied unchanged. In monochrome mode a
                ' "BlackOnly" value is widened to "All", and any other value is copied. Example:
                ' EnablePrint2 = "BlackOnly" gives "All" when IsMonochrome is True, and stays
                ' "BlackOnly" when it is False.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' モノクロの場合はカラーパラメータを無視するようにする
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    End If
                End If

                ' Scan and fax limits are copied whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' コピー機能制限
            With .CopyCustomPattern
                ' V3.4でCC対応されていないため、強制的に全て未設定とする。
                .IsEnable = False

            End With

            ' スキャン機能制限
            With .ScanCustomPattern
                ' V3.4でCC対応されていないため、強制的に全て未設定とする。
                .IsEnable = False

            End With

        End With

        ' The custom copy and scan patterns are always switched off, whatever the source held.
        Return dest
    End Function

    ''' <summary>
    ''' Copies one type counter. Callers in this class always pass Nothing, so each call returns a
    ''' new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As MD.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As MC.Device.UserAuth.Parameter.CTypeCounter) _
                                                As MC.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New MC.Device.UserAuth.Parameter.CTypeCounter
        With dest
            ' The counter type and its count are carried over unchanged.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one size counter. Like ConvertTypeCounter, it creates dest when Nothing, and callers
    ''' here always get a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As MD.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As MC.Device.UserAuth.Parameter.CSizeCounter) _
                                                As MC.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New MC.Device.UserAuth.Parameter.CSizeCounter
        With dest
            ' The size code and its count are carried over unchanged.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
