Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4
Imports V72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V50Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Namespace V72toV50.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' V7.2のトラック認証設定のコレクションから、
        ''' V5.0のトラック認証設定のコレクションに変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V72Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V50Device.UserAuth.CTrackInfoCollection
            ' Starts empty, so an empty sourceList returns an empty collection rather than
            ' Nothing.
            Dim destList As New V50Device.UserAuth.CTrackInfoCollection
            Dim prmSource As V72Device.UserAuth.CTrackInfo

            For Each prmSource In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh record. If a source
                ' entry is itself Nothing, ConvertItem returns Nothing and that Nothing is added
                ' as an entry, so the result has the same length as the source.
                destList.Add(ConvertItem(prmSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' V7.2のトラック認証設定のコレクションから、
        ''' V5.0のコレクションに変換し、コピーする
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V72Device.UserAuth.CTrackInfoCollection, ByRef destList As V50Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim prmSource As V72Device.UserAuth.CTrackInfo
            ' Holds the destination positions that may be overwritten. It stays Nothing until the
            ' first match, which is why the overwrite pass is guarded by srcCount.
            Dim indexList() As Integer = Nothing
            Dim srcCount As Integer = 0
            Dim i As Integer
            Dim listIndex As Integer = 0
            Dim toList As V50Device.UserAuth.CTrackInfoCollection


            toList = destList
            ' Runs only when intStartIndex is at or below the last index. For example, with Count 5, a
            ' start of 3 scans items 3 and 4, while a start of 5 or more returns 0 without
            ' touching anything.
            If intStartIndex <= toList.Count - 1 Then
                For i = intStartIndex To toList.Count - 1
                    ' Only destination items flagged Modified or Registered are recorded as slots;
                    ' this method leaves items with any other flag untouched.
                    Select Case toList.Item(i).EditFlag
                        Case V50Device.Common.CEnumDefine.EEditFlag.Modified, V50Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the array by one element per match while keeping earlier
                            ' entries, so indexList(0 .. srcCount-1) lists the slots in ascending
                            ' order.
                            ReDim Preserve indexList(srcCount)
                            indexList(srcCount) = i
                            srcCount = srcCount + 1
                    End Select
                Next

                If srcCount > 0 Then
                    ' Pairing is by order alone: the n-th source item flagged None, Update or
                    ' Duplication overwrites the n-th recorded slot. Source items left over once
                    ' the recorded slots run out are not written.
                    For Each prmSource In sourceList
                        ' Only source items flagged Registered or Modified take part; other items
                        ' are skipped without using up a slot. Example: with destination Count 6
                        ' and start 2, if items 2 and 4 are flagged Modified or Registered,
                        ' indexList is {2, 4}. The first two qualifying source items refill items
                        ' 2 and 4, and a third qualifying item triggers the early exit.
                        Select Case prmSource.EditFlag
                            Case V72Device.Common.CEnumDefine.EEditFlag.Registered, V72Device.Common.CEnumDefine.EEditFlag.Modified, V72Device.Common.CEnumDefine.EEditFlag.Registered
                                If listIndex >= srcCount Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' fills it in place and the return value is not needed. Its
                                ' TrackSetting is replaced by a new object rather than merged.
                                ConvertItem(prmSource, toList.Item(indexList(listIndex)), oAppOption, IsMonochrome)
                                listIndex = listIndex + 1
                        End Select
                    Next
                End If
            End If
            ' Clears only the local alias; the caller's destList still refers to the same
            ' collection, whose items were changed in place.
            toList = Nothing

            ' The number of destination slots actually overwritten. It is 0 when the start index
            ' is past the end or when no slot or source item qualified.
            Return listIndex
        End Function

        ''' <summary>
        ''' V7.2のトラック認証設定から、
        ''' V5.0のオブジェクトに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V72Device.UserAuth.CTrackInfo, ByVal dest As V50Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V50Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Allocating here lets the same method serve both CreateCollection, which needs a new
            ' record, and MoveCollection, which refills an existing one.
            If dest Is Nothing Then
                dest = New V50Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Nothing is passed, so a new V5.0 setting object is always built and assigned,
                ' discarding whatever setting dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter block, dest.TrackCounter is not assigned, so a
                ' reused dest keeps its previous counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V50Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch and copied
                        ' element by element in source order, so each V5.0 list has the same count
                        ' as its V7.2 counterpart.
                        .TotalCounterList = New V50Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New V50Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New V50Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New V50Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New V50Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If
                ' The V7.2 edit flag is mapped through the shared helper rather than copied,
                ' because the two versions use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V7.2のトラック認証設定から、
        ''' V5.0のトラック認証設定に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V72Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V50Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V50Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller that passes a variable set to Nothing gets the new
            ' object back in that variable as well as through the return value.
            If dest Is Nothing Then
                dest = New V50Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' Nested setting objects are written field by field, not replaced, so the values
                ' land on the sub-objects that dest already holds.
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
                    ' These function-limit flags are copied unchanged whatever the target model;
                    ' only the three colour-related settings below depend on IsMonochrome.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead            'V4.01で追加
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload          'V4.01で追加
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    'カラー機の設定をモノクロ機に移行する場合、設定項目がカラー(4 In 1 を除く)から、ブラックオンリーに変換する
                    '但し、一括関数変換機能設定=true(全てカラーで変換)の場合は、全てカラー(4 In 1 を除く)で反映する
                    If Not IsMonochrome OrElse oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' For a colour target, or when the bulk option is set, all three values
                        ' are kept exactly as in the source, including "All".
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2    'V4.01で追加
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2  'V4.01で追加
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2    'V4.01で追加

                    Else
                        'カラー機でコピー、プリント、プリントの保存の設定が、全てカラーの場合にブラックオンリーに変換する
                        'その他の設定の場合、ブラックオンリーに変換せず元の設定値で設定する
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Reached only for a monochrome target when
                            ' BulkFunctionConvertTrueIsColor is off. Example: EnableCopy2 "All"
                            ' becomes "BlackOnly", while any other value, such as "BlackOnly"
                            ' itself, is copied as it stands. The print and print-send settings
                            ' below follow the same rule.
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

                    End If

                    ' Scan and fax-send limits are always copied without the monochrome
                    ' conversion.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2  'v4.01で追加
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V7.2のカウンター情報からV5.0のカウンター情報に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V72Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V50Device.UserAuth.Parameter.CTypeCounter) As V50Device.UserAuth.Parameter.CTypeCounter
            ' Callers in this file always pass Nothing, so a new counter is created for each entry
            ' and no source counter object is shared with the V5.0 result.
            If dest Is Nothing Then
                dest = New V50Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                ' Only the type and count are carried over; both are copied directly with no
                ' mapping between versions.
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V7.2のカウンター情報からV5.0のカウンター情報に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V72Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V50Device.UserAuth.Parameter.CSizeCounter) As V50Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter: copies the paper-size code and its count into a
            ' new or supplied V5.0 object.
            If dest Is Nothing Then
                dest = New V50Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
