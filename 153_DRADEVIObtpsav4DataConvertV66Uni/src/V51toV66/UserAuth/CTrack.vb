' Converts user-authentication track records from the V51 data objects into their V66
' counterparts. CreateCollection builds a fresh destination list, while MoveCollection overwrites
' selected existing destination entries in place; both hand each record to ConvertItem.
' ConvertItem passes the settings block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, each of which creates a destination object when given
' Nothing. The monochrome flag travels down every path but only changes how three function-limit
' strings are copied. All methods are Shared and keep no state between calls.
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V51toV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' リストのコンバートを行う
    ''' 　データの数がdestの数を超える場合は、デフォルトの値を入れる
    '''   こと。
    ''' </summary>
    ''' <param name="sourceList">移し元リスト</param>
    ''' <returns>コンバートされた移し先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfoCollection
        ' Every source item, in enumeration order, yields one new destination item, so an empty
        ' source gives an empty list; a Nothing item adds a Nothing entry because ConvertItem
        ' returns Nothing for it.
        Dim outList As New DestUserAuth.CTrackInfoCollection
        For Each inInfo As SrcUserAuth.CTrackInfo In sourceList
            outList.Add(ConvertItem(inInfo, Nothing, IsMonochrome))
        Next
        Return outList
    End Function

    ''' <summary>
    ''' リストのコンバートを行う
    ''' </summary>
    ''' <param name="sourceList">移し元リスト</param>
    ''' <param name="destList">移し先リスト</param>
    ''' <param name="intStartIndex">移し先でコンバート開始するインデックス</param>
    ''' <returns>コンバート行った件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection _
                                                  , ByRef destList As DestUserAuth.CTrackInfoCollection _
                                                  , ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' Stays Nothing until the first matching slot is found, and is only read once count is
        ' above zero.
        Dim indexes() As Integer = Nothing
        Dim count As Integer = 0
        Dim convertCount As Integer = 0

        ' When intStartIndex is past the last destination index, nothing is changed and 0 is
        ' returned.
        With destList

            '非削除項目の移し先リストのインデックスをリストにする
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the destination positions from intStartIndex on
                ' whose edit flag is DISPLAY_CHANGED or NON_DISPLAY_CHANGED. Only these slots are
                ' overwritten.
                For index As Integer = intStartIndex To .Count - 1
                    ' As written, both Case labels compare against Modified, so a slot is picked
                    ' only when its flag is Modified.
                    Select Case .Item(index).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified, DestCommon.CEnumDefine.EEditFlag.Modified
                            'データがある事が条件
                            ReDim Preserve indexes(count)
                            indexes(count) = index
                            count += 1
                    End Select
                Next


                'リストが存在する場合は取得
                If 0 < count Then
                    ' Pairs the n-th qualifying source item (Modified or Appended) with the n-th
                    ' selected slot. Example: slots 2 and 4 selected and three qualifying source
                    ' items, so the first two are written into slots 2 and 4 and the third is
                    ' dropped.
                    For Each inInfo As SrcUserAuth.CTrackInfo In sourceList
                        Select Case inInfo.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Appended
                                ' Stops once every selected slot is filled; the remaining source
                                ' items are not converted.
                                If convertCount >= count Then Exit For
                                ' The return value is ignored because ConvertItem fills the
                                ' existing slot object in place, and destList still refers to that
                                ' object.
                                ConvertItem(inInfo, .Item(indexes(convertCount)), IsMonochrome)
                                convertCount += 1
                        End Select
                    Next
                End If

            End If

        End With
        ' Counts only the slots actually overwritten, which is never more than the number of
        ' selected slots.
        Return convertCount
    End Function

    ''' <summary>
    ''' 1項目のコンバートを行う
    ''' </summary>
    ''' <param name="source">移し元項目</param>
    ''' <param name="dest">移し先項目(基本的にははNothing)</param>
    ''' <returns>コンバートされた移し先項目</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DestUserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfo
        ' A Nothing source gives Nothing, and no destination object is created.
        If source Is Nothing Then Return Nothing
        ' A supplied dest is updated in place and returned; it is not copied.
        If dest Is Nothing Then dest = New DestUserAuth.CTrackInfo
        Dim i As Integer = 0

        With dest
            ' Always builds a new settings object, replacing any settings a reused dest already
            ' had.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' If the source has no counter, dest keeps its existing TrackCounter: Nothing for a
            ' new dest, the previous value for a reused slot.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DestParameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is created anew, so converting into a reused dest replaces
                    ' its entries rather than appending to them; source order is kept by index.
                    .TotalCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated into the destination enum through the shared Common
            ' helper rather than copied, because the two versions use different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, ByRef dest As DestParameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DestParameter.CTrackSetting
        ' Because dest is ByRef, a caller passing a variable that holds Nothing gets the new
        ' object back in that variable as well as in the return value.
        If dest Is Nothing Then dest = New DestParameter.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Writes into sub-objects the destination settings must already hold; these nested
            ' blocks set fields and never replace the sub-objects.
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
                ' Only IsSend is copied for colour sending; no limit fields are set here.
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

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
                ' V2.3.4.1 V42で追加された部分の初期化処理追加 START
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' V2.3.4.1 V42で追加された部分の初期化処理追加 END
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                '2012/04/11 2.1.3.4 Mantis11493対応 START
                If IsMonochrome = False Then
                    ' On a colour device the three values are copied unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    'WBならば「在り得ない値名称」を"All"に置き換え
                    'Copy
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' On a monochrome device the value "BlackOnly" becomes "All"; for example
                        ' EnableCopy2 "BlackOnly" turns into "All", and any other string passes
                        ' through unchanged. The same rule follows for print and print-send.
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    'Print
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    'PrintSend
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                '2012/04/11 2.1.3.4 Mantis11493対応 END
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            '2013/03/08 V2.4.1 ↓==========================
            With .CopyCustomPattern
                ' Custom copy and scan patterns are always switched off in the result, with
                ' nothing carried over from the source.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
            '2013/03/08 V2.4.1 ↑==========================

        End With

        Return dest
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
        ' Copies the counter type and count one to one, reusing a supplied dest or creating one
        ' when dest is Nothing.
        If dest Is Nothing Then dest = New DestParameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
        ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        If dest Is Nothing Then dest = New DestParameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
