' Converts user-auth track records and their counters from the v52 data objects into the v50 data
' objects. CreateCollection builds a fresh v50 list. MoveCollection instead writes into entries
' already in a v50 list, pairing them by position. Both funnel each record through ConvertItem.
' ConvertItem in turn uses ConvertTrackSetting for the settings block and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. All members are Shared and keep no state, so calls
' need no particular order.
Imports v50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports v52 = DRADEVIO.bt.psa.v4.DataObjectV52

Namespace v52toV50.UserAuth
    Public Class CTrack

#Region "Create Collection"
        ''' <summary>
        ''' Returns a new list with one converted entry per source item, in source order. Each entry
        ''' is a new v50 object because dest is passed as Nothing; a source item that is Nothing
        ''' adds Nothing to the list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v52.Device.UserAuth.CTrackInfoCollection) As v50.Device.UserAuth.CTrackInfoCollection
            Dim destList As New v50.Device.UserAuth.CTrackInfoCollection
            For Each item As v52.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next
            Return destList
        End Function
#End Region


#Region "Move Collection"
        ''' <summary>
        ''' Overwrites selected entries of destList in place rather than adding any. Returns how
        ''' many entries were overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v52.Device.UserAuth.CTrackInfoCollection, ByRef destList As v50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim bufList() As Integer = Nothing
            Dim bufListCount As Integer = 0 'バッファリスト数カウント
            Dim listCount As Integer = 0    'リストカウント

            '更新（新規登録を含まない）データのvFinのインデックス番号を記憶する
            If intStartIndex <= (destList.Count - 1) Then
                For i = intStartIndex To destList.Count - 1
                    ' The empty Appended and Modified cases fall out of the Select to the
                    ' recording step below; every other flag skips the entry. Example: from index
                    ' 0, dest flags Appended, none, Modified record indices 0 and 2.
                    Select Case destList(i).EditFlag
                        Case v50.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case v50.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one slot per match; Preserve keeps the indices already
                    ' stored.
                    ReDim Preserve bufList(bufListCount)
                    bufList(bufListCount) = i
                    bufListCount = bufListCount + 1
                Next

                '更新（新規登録を含まない）対象がある場合のみデータコンバートを実施
                If bufListCount > 0 Then
                    ' Pairs by position: the n-th source item flagged Add, Update or Delete is
                    ' written into the n-th recorded dest entry, until those entries are used.
                    ' Both lists must therefore hold their edited records in the same order.
                    For Each item As v52.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged Deleted are accepted here as well, although the
                            ' dest scan above only records Appended and Modified entries.
                            Case v52.Device.Common.CEnumDefine.EEditFlag.Appended, v52.Device.Common.CEnumDefine.EEditFlag.Modified, v52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Once every recorded dest slot has been filled, remaining source
                                ' items are ignored.
                                If listCount >= bufListCount Then Exit For
                                ' The item is converted into the existing dest object, so the
                                ' returned reference is not needed.
                                ConvertItem(item, destList(bufList(listCount)))
                                listCount = listCount + 1
                            Case Else
                                'vFinのデータがない場合は処理の対象外とする
                                Continue For
                        End Select
                    Next
                End If
            End If

            ' Continuing the example: with source flags Modified, Deleted, Appended, the first
            ' goes to dest(0), the second to dest(2), and the third stops the loop, so 2 is
            ' returned.
            Return listCount
        End Function
#End Region


        '----------------- Convert Item -----------------

#Region "Convert Item"
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
        ''' source returns Nothing and leaves any given dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v52.Device.UserAuth.CTrackInfo, ByVal dest As v50.Device.UserAuth.CTrackInfo) As v50.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v50.Device.UserAuth.CTrackInfo

            With dest
                ' Nothing is passed, so a new settings object always replaces whatever dest held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter keeps its current value.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New v50.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim iIndex As Integer = 0
                        ' Each counter list is rebuilt from empty, so counters already in dest are
                        ' dropped. The result matches the source list in count and order.
                        .TotalCounterList = New v50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iIndex), Nothing))
                        Next iIndex
                        .CopyCounterList = New v50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iIndex), Nothing))
                        Next iIndex
                        .PrintCounterList = New v50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iIndex), Nothing))
                        Next iIndex
                        .ScanFaxCounterList = New v50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iIndex), Nothing))
                        Next iIndex
                        .TotalSizeCounterList = New v50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iIndex), Nothing))
                        Next iIndex
                    End With
                End If
                ' The edit flag is translated by the shared helper rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the settings field by field. The nested groups such as TotalPrint are written
        ''' into the sub-objects dest already holds, through With, rather than replaced. The result
        ''' goes both to dest, which is ByRef, and to the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v50.Device.UserAuth.Parameter.CTrackSetting) As v50.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New v50.Device.UserAuth.Parameter.CTrackSetting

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
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' The numbered Enable flags are copied alongside the older IsEnable flags,
                    ' unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v50.Device.UserAuth.Parameter.CTypeCounter) As v50.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v50.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the size code and count into dest, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v50.Device.UserAuth.Parameter.CSizeCounter) As v50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v50.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
