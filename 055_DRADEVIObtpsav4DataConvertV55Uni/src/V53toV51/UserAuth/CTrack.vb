' Converts user-auth track records (settings plus usage counters) from the V53 object model into
' the V51 one. CreateCollection builds a fresh V51 collection from every source item.
' MoveCollection instead overwrites selected items of an existing V51 list in place. Both route
' each item through ConvertItem, which hands the settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. The monochrome flag and the app option affect
' only three function-limit strings in ConvertTrackSetting, and every function is Shared with no
' state kept between calls.
Option Strict On
Option Explicit On

Imports V53Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V53EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports V51Parameter = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports V51UserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V51EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV51.Common

Namespace V53toV51.UserAuth
''' <summary>
''' Holds only Shared conversion functions, so callers never create an instance and no data carries
''' over between conversions.
''' </summary>
Public Class CTrack


    ' V53からV51へ一覧変換
    Public Shared Function CreateCollection(ByVal sourceList As V53UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V51UserAuth.CTrackInfoCollection
        ' Each source item is converted with a Nothing destination, so ConvertItem allocates a new
        ' V51 item every time. A Nothing source item yields Nothing, and that result is still
        ' passed to Add.
        Dim oColletion As V51UserAuth.CTrackInfoCollection
        Dim oItem As V53UserAuth.CTrackInfo


        oColletion = New V51UserAuth.CTrackInfoCollection
        For Each oItem In sourceList
            ' The order of the output matches the enumeration order of sourceList, one output
            ' entry per source entry.
            oColletion.Add(CTrack.ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return oColletion
    End Function
    ' V53からV51へ一覧変換(既存データへのマージ)
    Public Shared Function MoveCollection(ByVal sourceList As V53UserAuth.CTrackInfoCollection, ByRef destList As V51UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' The return value is the number of destination items overwritten. destList is modified
        ' only through its existing items, and the reference itself is never reassigned.
        Dim Index As Integer
        Dim i As Integer
        ' Collects the positions of destination items eligible to receive data. It is grown one
        ' element at a time, so i always equals its length.
        Dim intTargetIndex() As Integer = Nothing
        Dim oItem As V53UserAuth.CTrackInfo
        Dim intWorkCount As Integer

        i = 0
        intWorkCount = 0
        With destList
            ' Nothing is merged unless at least one destination item lies at or after
            ' intStartIndex, so intStartIndex = Count returns 0.
            If intStartIndex <= .Count - 1 Then
                ' The scan covers only destination positions from intStartIndex to the end, so
                ' earlier items are never touched.
                For Index = intStartIndex To .Count - 1
                    Select Case .Item(Index).EditFlag
                        Case V51EnumDefine.EEditFlag.Appended, V51EnumDefine.EEditFlag.Modified
                            ' ReDim Preserve keeps the indexes already recorded while adding room
                            ' for this one.
                            ReDim Preserve intTargetIndex(i)
                            intTargetIndex(i) = Index
                            i = i + 1
                    End Select
                Next
                ' With no Appended or Modified destination item in range, the source list is not
                ' read at all and 0 is returned.
                If i > 0 Then
                    ' Source items flagged None, Add or Modify fill the recorded slots in order;
                    ' for example, with slots 3 and 5 the first such item goes to 3 and the second
                    ' to 5. Items with other flags are skipped and use no slot. Such items beyond
                    ' the slots are left out.
                    For Each oItem In sourceList
                        Select Case oItem.EditFlag
                            Case V53EnumDefine.EEditFlag.Registered, V53EnumDefine.EEditFlag.Appended, V53EnumDefine.EEditFlag.Modified
                                ' Stops as soon as every recorded destination slot has been
                                ' filled, so the array is never indexed past its end.
                                If intWorkCount >= i Then Exit For
                                ' The result is ignored because ConvertItem writes straight into
                                ' the existing destination object. Its TrackSetting is replaced,
                                ' but its TrackCounter is replaced only when the source has one.
                                CTrack.ConvertItem(oItem, .Item(intTargetIndex(intWorkCount)), oAppOption, IsMonochrome)
                                intWorkCount = intWorkCount + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With
        ' The count is 0 when intStartIndex is past the end, when no destination slot qualifies,
        ' or when no source item has an eligible flag.
        Return intWorkCount
    End Function
    ' V53からV51へ変換
    Public Shared Function ConvertItem(ByVal source As V53UserAuth.CTrackInfo, ByVal dest As V51UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V51UserAuth.CTrackInfo
        Dim Index As Integer

        ' A Nothing source leaves any supplied destination unchanged and returns Nothing instead
        ' of that destination.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V51UserAuth.CTrackInfo
        With dest
            ' Nothing is passed as the destination, so a new settings object always replaces
            ' whatever dest held before.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' When the source has no counter, dest keeps its current TrackCounter. For a merged
            ' item, that means the old counters survive.
            If (source.TrackCounter Is Nothing) = False Then
                .TrackCounter = New V51Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Index = 0
                    ' Each counter list is rebuilt from scratch, so merging never appends to
                    ' earlier counts. All five source lists must be non-Nothing, or reading Count
                    ' fails.
                    .TotalCounterList = New V51Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(Index), Nothing))
                    Next
                    .CopyCounterList = New V51Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(Index), Nothing))
                    Next
                    .PrintCounterList = New V51Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(Index), Nothing))
                    Next
                    .ScanFaxCounterList = New V51Parameter.CTypeCounterCollection
                    For Index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(Index), Nothing))
                    Next
                    .TotalSizeCounterList = New V51Parameter.CSizeCounterCollection
                    For Index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(Index), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated through the shared common helper, not copied as a raw
            ' enum value, because the V53 and V51 enums are distinct types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ' V53からV51へ変換(トラック情報)
    Public Shared Function ConvertTrackSetting(ByVal source As V53Parameter.CTrackSetting, ByRef dest As V51Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V51Parameter.CTrackSetting
        ' The source must be non-Nothing, since its members are read directly. Because dest is
        ' ByRef, a caller passing a Nothing variable receives the newly created object in that
        ' variable.
        If dest Is Nothing Then dest = New V51Parameter.CTrackSetting
        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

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

            '--------------------------------------------------------------------------
            ' V53はEnableBox以外、
            ' AppOptionのBulkFunctionConvertTrueIsColorに従って convertを行う
            ' また、AppOption値はmonochromeのときのみ使われる
            '--------------------------------------------------------------------------
            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' The conversion applies only when both conditions hold. For example, with
                ' IsMonochrome True and BulkFunctionConvertTrueIsColor False, a source EnableCopy2
                ' of "All" becomes "BlackOnly", while any other value such as "Off" is copied
                ' unchanged. With IsMonochrome False, all three values are copied as they are.
                If (IsMonochrome _
                    AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False) Then

                '.FunctionLimit.EnableCopy2= "All" -> .EnableCopy2="BlackOnly"

                    If source.FunctionLimit.EnableCopy2 = "All" Then .EnableCopy2 = "BlackOnly" Else .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    If source.FunctionLimit.EnablePrint2 = "All" Then .EnablePrint2 = "BlackOnly" Else .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    If source.FunctionLimit.EnablePrintSend2 = "All" Then .EnablePrintSend2 = "BlackOnly" Else .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                Else

                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                End If

            End With

            ' These three assignments run after the copies above. As a result, the source IsPrint
            ' and IsSend values never reach the output, and every converted setting ends with both
            ' print kinds and color send enabled.
            .ColorPrint.IsPrint = True
            .BwPrint.IsPrint = True
            .ColorSend.IsSend = True

        End With
        Return dest
    End Function
    ' V53からV51へ変換(カウント)
    Public Shared Function ConvertTypeCounter(ByVal source As V53Parameter.CTypeCounter, ByRef dest As V51Parameter.CTypeCounter) As V51Parameter.CTypeCounter
        ' Only the counter type and the count are carried over. As with the other converters, a
        ' supplied dest is overwritten in place and then returned.
        If dest Is Nothing Then dest = New V51Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ' V53からV51へ変換(用紙サイズ別カウント)
    Public Shared Function ConvertSizeCounter(ByVal source As V53Parameter.CSizeCounter, ByRef dest As V51Parameter.CSizeCounter) As V51Parameter.CSizeCounter
        ' Copies the paper size code and its count. A Nothing dest is replaced by a new object,
        ' and the ByRef parameter passes that object back to the caller.
        If dest Is Nothing Then dest = New V51Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
