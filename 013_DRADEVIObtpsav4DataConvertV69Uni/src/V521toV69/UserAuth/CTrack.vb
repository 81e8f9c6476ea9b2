' Converts user-authentication track records (account settings plus usage counters) from the V521
' data objects to the V69 data objects. CreateCollection builds a new V69 list, while
' MoveCollection writes converted records into edited slots of an existing V69 list. Both go
' through ConvertItem, which calls ConvertTrackSetting for the settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. IsMonochrome is passed down every path but is only
' read in ConvertTrackSetting. Each converter creates its destination when handed Nothing;
' otherwise it writes into the object it is given.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter

Namespace V521toV69.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Builds a new V69 list with one converted entry per source entry, in source order, always
    ''' starting from a fresh destination object.
    ''' </summary>
    Public Shared Function CreateCollection( _
       ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
       ByVal IsMonochrome As Boolean) As DataObjectV69.Device.UserAuth.CTrackInfoCollection

        Dim ResultData As New DataObjectV69.Device.UserAuth.CTrackInfoCollection()

        For Each dataSource As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing source entry, and that Nothing is passed
            ' to Add as is.
            ResultData.Add(ConvertItem(dataSource, Nothing, IsMonochrome))
        Next

        Return ResultData

    End Function

    ''' <summary>
    ''' Overwrites, in place, the destination entries at or after intStartIndex whose flag is
    ''' Modified or Deleted, filling them in order from qualifying source entries, and returns how
    ''' many were overwritten.
    ''' </summary>
    Public Shared Function MoveCollection( _
             ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
             ByRef destList As DataObjectV69.Device.UserAuth.CTrackInfoCollection, _
             ByVal intStartIndex As Integer, _
             ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer, ConvertTargetCount As Integer
        Dim ConvertTargetIndexList() As Integer = Nothing
        ConvertTargetCount = 0
        Dim AddItemCount As Integer = 0
        Dim thisItem As DataObjectV521.Device.UserAuth.CTrackInfo
        With destList
            '[項目の編集有り]のデータは削除項目を省いて登録
            If intStartIndex <= .Count - 1 Then
                ' If intStartIndex is past the last entry, nothing is scanned and the function
                ' returns 0 without reading sourceList.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        '[項目の編集有り]
                        '---[2008/11/04] For Collation Check <Delete Item>
                    Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The index array starts as Nothing and grows by one slot per match; ReDim
                        ' Preserve keeps the indices already collected.
                        ReDim Preserve ConvertTargetIndexList(ConvertTargetCount)
                        ConvertTargetIndexList(ConvertTargetCount) = i
                        ConvertTargetCount += 1
                    End Select
                Next i
                '[項目の編集有り]があれば移し替えを行う
                If ConvertTargetCount > 0 Then
                    For Each thisItem In sourceList
                        Select Case thisItem.EditFlag
                            ' Source entries with any other flag are skipped and use up no
                            ' destination slot.
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is filled. Example: start 2 and
                                ' destination flags Modified, other, Deleted, Modified at indices
                                ' 2 to 5 give slots 2, 4 and 5. Source flags Registered, Deleted,
                                ' Modified, Registered, Registered then fill slot 2 from source 0,
                                ' slot 4 from source 2 and slot 5 from source 3, and the loop
                                ' exits at source 4, returning 3.
                                If AddItemCount >= ConvertTargetCount Then Exit For
                                ' The return value is discarded, so the result reaches destList
                                ' only through the fields ConvertItem sets on the existing entry.
                                ConvertItem(thisItem, .Item(ConvertTargetIndexList(AddItemCount)), IsMonochrome)
                                AddItemCount += 1
                        End Select
                    Next thisItem
                End If

            End If
        End With

        ' Surplus destination slots keep their old content when there are fewer qualifying source
        ' entries than slots; the caller can detect this by comparing the count with the slots it
        ' expected.
        Return AddItemCount

    End Function

    ''' <summary>
    ''' Converts one track record into dest, or into a new object when dest is Nothing, and returns
    ''' that object.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV521.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV69.Device.UserAuth.CTrackInfo, _
        ByVal IsMonochrome As Boolean) _
    As DataObjectV69.Device.UserAuth.CTrackInfo
        Dim i As Integer

        ' The Nothing check covers only source itself; its TrackSetting and the counter lists
        ' inside TrackCounter are read without checks.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.CTrackInfo()

        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new settings object, so any
            ' settings object dest already held is replaced.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, dest keeps whatever TrackCounter it already
            ' had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV69.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'TotalCounterの両替
                    i = 0
                    .TotalCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is rebuilt from scratch with newly created entries, in source
                    ' order; an empty source list gives an empty V69 list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCounterListの両替
                    .CopyCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCounterListの両替
                    .PrintCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCounterListの両替
                    .ScanFaxCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'SizeCounterの両替
                    .TotalSizeCounterList = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The flag is mapped through the shared helper instead of copied, since V521 and V69
            ' use separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies every setting field one to one and adjusts only the colour-related function limits.
    ''' Source has no Nothing check. Because dest is ByRef, a Nothing variable passed by the caller
    ''' is replaced with the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean _
    ) As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.Parameter.CTrackSetting()
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' These blocks write into the sub-objects that dest already holds; they do not assign
            ' new ones.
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

            '2011/12/2 ↓
            With .FunctionLimit
                'Print Scan Copy Fax
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                '2011/12/8 add
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput '2012/08/30
                '2011/12/8
                '2012/02/21 add
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                '2012/02/21
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' Scan and fax-send limits are copied the same way on colour and monochrome
                ' targets.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            '2011/12/2 ↑
            ' ''''''''''''''2011/10/24 Add Start'''''''''''''''''''''
            With .CopyCustomPattern
                ' Both custom patterns are always switched off, whatever the source holds.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
            ' '''''''''''''''''''''''''''''''2011/10/24 Add End'''''''''''''''''''
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and its count into dest, creating it when Nothing; the ByRef
    ''' parameter also hands the new object back through the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
                ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter _
    ) As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for a paper-size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
                ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CSizeCounter _
    ) As DataObjectV69.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
