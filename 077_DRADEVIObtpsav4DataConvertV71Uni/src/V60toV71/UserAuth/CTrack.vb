' Converts version 6.0 track settings and counters into version 7.1 objects, either as a new
' collection or by overwriting existing entries of a version 7.1 collection. CreateCollection and
' MoveCollection both pass each chosen item to ConvertItem. ConvertItem builds the setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter.
' IsMonochrome is passed unchanged down this chain, and only ConvertTrackSetting reads it. The
' counter helpers reuse a supplied destination object or create one when passed Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V60toV71.UserAuth
    Public Class CTrack
#Region " Functions for Collection "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元の項目</param>
        ''' <returns>変換先の項目</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
            ' Every source item produces exactly one result entry, in the same order. A Nothing
            ' item adds a Nothing entry, because ConvertItem returns Nothing for it.
            Dim dataItem As DataObjectV71.Device.UserAuth.CTrackInfoCollection = New DataObjectV71.Device.UserAuth.CTrackInfoCollection()

            For Each item As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                dataItem.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next item

            Return dataItem
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションへの設定
        ''' </summary>
        ''' <param name="sourceList">変換元の項目</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <param name="intStartIndex">変換先の開始インデックス</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Overwrites existing destination items in place and returns how many were written.
            ' Destination indexes from intStartIndex onward whose flag is Appended or Modified are
            ' gathered into idx. Source items flagged Registered or Deleted are then converted
            ' into those items in order. Example: with intStartIndex 0 and flags Appended,
            ' Registered, Modified at indexes 0 to 2, idx is {0, 2}. If the source has one
            ' Registered item, only index 0 is written and 1 is returned.
            Dim i As Integer
            Dim cnt As Integer
            ' The array is extended by one with ReDim Preserve for each matching index, so it
            ' stays Nothing when nothing matches. The cnt check keeps it from being read in that
            ' case.
            Dim idx() As Integer = Nothing
            cnt = 0

            Dim j As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' The destination flags checked here are version 7.1 values from the
                        ' imported CEnumDefine, while the source check below uses the version 6.0
                        ' enum.
                        Select Case CType(.Item(i).EditFlag, CEnumDefine.EEditFlag)
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                ReDim Preserve idx(cnt)
                                idx(cnt) = i
                                cnt += 1
                        End Select
                    Next i

                    If cnt > 0 Then
                        For Each item As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                            Dim editFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag = item.EditFlag
                            Select Case CType(editFlag, DataObjectV60.Device.Common.CEnumDefine.EEditFlag)
                                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Such source items beyond cnt are not written.
                                    If j >= cnt Then Exit For
                                    ' ConvertItem receives the existing destination item, so it
                                    ' fills that object instead of creating a new one, and its
                                    ' return value is not needed.
                                    ConvertItem(item, .Item(idx(j)), IsMonochrome)
                                    j += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' j counts the items written, from 0 up to cnt.
            Return j
        End Function
#End Region

#Region " Functions for Item "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 単一項目の変換
        ''' </summary>
        ''' <param name="source">変換元の項目</param>
        ''' <param name="dest">変換先の項目</param>
        ''' <returns>変換先の項目</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo, _
                ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfo
            ' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
            ' source returns Nothing without touching dest. The track setting is always replaced
            ' by a newly built object. The counter block is replaced only when the source has one,
            ' so if the source counter is Nothing, the destination keeps its previous counters.
            Dim destItem As DataObjectV71.Device.UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.CTrackInfo()
            End If

            destItem = dest
            With destItem
                ' ConvertTrackSetting is given Nothing, so it creates a new setting object, and
                ' any setting dest already held is discarded rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' Each counter list is recreated empty and refilled by index, so the
                        ' result has exactly the source list's count and order. An empty source
                        ' list gives an empty list.
                        i = 0
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            ' Passing Nothing makes ConvertTypeCounter create a new counter for
                            ' each entry, so no counter object is shared with the source.
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If
                ' The edit flag is mapped by Common.CCommon.GetEditFlag rather than copied,
                ' because the version 6.0 and 7.1 flags are different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

        ''' <summary>
        ''' Copies a version 6.0 track setting into dest, creating dest when it is Nothing, and
        ''' returns it. Sub-objects such as TotalPrint and FunctionLimit are written through With
        ''' blocks, so they must already exist on dest. IsMonochrome affects only the three copy and
        ''' print limits below.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' When IsMonochrome is False, the three limits are copied as they are. When it
                    ' is True, a value of "BlackOnly" becomes "All" and any other value is copied.
                    ' For example, EnableCopy2 "BlackOnly" gives "All" when IsMonochrome is True
                    ' and stays "BlackOnly" when it is False.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' The scan and fax-send limits are copied unchanged, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
#Region " Static Member "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 単一項目の変換
        ''' </summary>
        ''' <param name="source">変換元の項目</param>
        ''' <param name="dest">変換先の項目</param>
        ''' <returns>変換先の項目</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count into dest, creating dest only when it is Nothing.
            ' A supplied dest is updated in place and the same instance is returned.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 単一項目の変換
        ''' </summary>
        ''' <param name="source">変換元の項目</param>
        ''' <param name="dest">変換先の項目</param>
        ''' <returns>変換先の項目</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but copies a size code instead of a counter type. A
            ' Nothing dest is replaced with a new object through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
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
