' Converts V53 tracking records, each with a track setting, optional usage counters and an edit
' flag, into V50 records. CreateCollection builds a new V50 list from every source item.
' MoveCollection instead converts source items into existing V50 entries marked Deleted or
' Modified, in place. ConvertItem does the per-record work, calling ConvertTrackSetting for limits
' and ConvertTypeCounter and ConvertSizeCounter for each counter entry. The monochrome flag and
' the app option are passed down every call so that color function limits can be lowered to
' black-only.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports OldObject = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports OldCommon = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports OldParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V53toV50.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection _
        (ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OldObject.CTrackInfoCollection

            ' Passing Nothing as the destination gives every source item its own new V50 record;
            ' output order and count match the source, and a Nothing source item is added as
            ' Nothing because ConvertItem returns Nothing for it.
            Dim aDestList As New OldObject.CTrackInfoCollection()
            For Each obj As CTrackInfo In sourceList
                aDestList.Add(ConvertItem(obj, Nothing, oAppOption, IsMonochrome))
            Next
            Return aDestList

        End Function

        ''' <summary>
        ''' Writes source items over destList entries marked Delete or Overwrite instead of
        ''' appending them, and returns how many entries were overwritten. It returns 0 when no such
        ''' entry exists or when intStartIndex is not below Count. The list reference itself is
        ''' never replaced.
        ''' </summary>
        Public Shared Function MoveCollection _
        (ByVal sourceList As CTrackInfoCollection, _
         ByRef destList As OldObject.CTrackInfoCollection, _
         ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            ' Holds the indices of reusable destination entries and grows by one slot per match;
            ' it stays Nothing when nothing matches, which the intDelCount check guards.
            Dim alstDelIndex() As Integer = Nothing

            Dim intDelCount As Integer = 0

            'PrintSucceseIndex:
            '上書きした数を保存しておく。
            Dim intPrintSucceseIndex As Integer = 0

            'EditFlagが"削除","上書き"の数を取得する。

            With destList

                'SourceCodeのEditFlagが"削除","上書き"の数を取得する
                If intStartIndex < .Count Then

                    ' Entries before intStartIndex are never examined; qualifying indices are
                    ' collected in ascending order.
                    For i = intStartIndex To .Count - 1

                        Select Case CType(.Item(i), OldObject.CTrackInfo).EditFlag

                            Case OldCommon.EEditFlag.Deleted, OldCommon.EEditFlag.Modified

                                ' ReDim Preserve keeps earlier indices while adding one slot:
                                ' after the first match the array has length 1, after the second
                                ' length 2.
                                ReDim Preserve alstDelIndex(intDelCount)
                                alstDelIndex(intDelCount) = i
                                intDelCount = intDelCount + 1

                        End Select
                    Next

                    'EditFlag=Deleteがある時
                    If intDelCount > 0 Then

                        'データのマージ
                        For Each cItem As CTrackInfo In sourceList

                            ' Source items flagged Deleted, NotRegistered, OnError or
                            ' OnErrorDuplicate are skipped and use no slot; only Registered,
                            ' Appended and Modified items are written.
                            Select Case cItem.EditFlag

                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    ' Stops once every collected slot is used. Example: slots {1,
                                    ' 2} and source flags Appended, Deleted, Registered, Modified
                                    ' give Appended into index 1, Deleted skipped, Registered into
                                    ' index 2, then Modified hits the limit and the loop exits,
                                    ' returning 2.
                                    If intPrintSucceseIndex >= intDelCount Then Exit For
                                    ' The existing V50 entry is passed as the destination, so
                                    ' ConvertItem overwrites its fields in place and the return
                                    ' value is not needed.
                                    ConvertItem(cItem, CType(.Item(alstDelIndex(intPrintSucceseIndex)), OldObject.CTrackInfo), oAppOption, IsMonochrome)
                                    intPrintSucceseIndex = intPrintSucceseIndex + 1
                            End Select
                        Next

                    End If

                End If

            End With

            Return intPrintSucceseIndex

        End Function

        Public Shared Function ConvertItem _
        (ByVal source As CTrackInfo, _
         ByVal dest As OldObject.CTrackInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OldObject.CTrackInfo

            ' A missing source yields Nothing and leaves any given destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New OldObject.CTrackInfo()
            End If

            With dest

                ' Passing Nothing always builds a new setting object, so on a reused record the
                ' previous setting is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' Counters are replaced only when the source has them; if source.TrackCounter is
                ' Nothing, a reused destination keeps its previous counter object.
                If Not source.TrackCounter Is Nothing Then

                    .TrackCounter = New OldParameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        ' Each of the five counter lists is created empty and filled in source
                        ' order, so entries are copied one for one and never merged with earlier
                        ' counts.
                        .TotalCounterList = New OldParameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New OldParameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New OldParameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New OldParameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New OldParameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag goes through CCommon.GetEditFlag because V53 and V50 use separate
                ' enum types; the counter-clear request is copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest

        End Function


        Public Shared Function ConvertTrackSetting _
        (ByVal source As CTrackSetting, ByRef dest As OldParameter.CTrackSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OldParameter.CTrackSetting

            If dest Is Nothing Then
                dest = New OldParameter.CTrackSetting()
            End If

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

                ' Both pairs of box-number limit members, IsLimitOn with Limit and LimitOn with
                ' LimitValue, are copied independently.
                With .BoxNumberLimit

                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

                With .FunctionLimit

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '20130104 switch from IsEnableAddressBook2 to EnableAddressManualInput
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead


                    ' Downgrade applies only when the target is monochrome and
                    ' BulkFunctionConvertTrueIsColor is off; a color target or that option set
                    ' keeps the values. Example: IsMonochrome True with the option False gives
                    ' IsDowngrade True.
                    Dim IsDowngrade As Boolean

                    If IsMonochrome = False OrElse oAppOption.BulkFunctionConvertTrueIsColor Then
                        IsDowngrade = False
                    Else
                        IsDowngrade = True
                    End If

                    If IsDowngrade Then
                        ' In downgrade mode only the value All is lowered to BlackOnly, for copy,
                        ' print and print-send; other values pass through. Example: EnableCopy2
                        ' All becomes BlackOnly, while EnablePrint2 Off stays Off.
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send limits are never downgraded and are copied unchanged in
                    ' both modes.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With
            Return dest

        End Function



        ''' <summary>
        ''' Creates the destination when Nothing and copies the counter type and count; ConvertItem
        ''' always passes Nothing, so each of its calls yields a new entry.
        ''' </summary>
        Public Shared Function ConvertTypeCounter _
        (ByVal source As CTypeCounter, ByRef dest As OldParameter.CTypeCounter) As OldParameter.CTypeCounter

            If dest Is Nothing Then
                dest = New OldParameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern for per-size counters: the size code and its count go into a new entry when
        ''' no destination is given.
        ''' </summary>
        Public Shared Function ConvertSizeCounter _
        (ByVal source As CSizeCounter, ByRef dest As OldParameter.CSizeCounter) As OldParameter.CSizeCounter

            If dest Is Nothing Then
                dest = New OldParameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
