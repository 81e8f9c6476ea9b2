' Converts V62 CTrackInfo records into V71 ones, either as a new collection or by overwriting
' slots of an existing V71 collection. Both paths go through ConvertItem. ConvertItem rebuilds the
' track setting with ConvertTrackSetting and, when present, the counters with ConvertTypeCounter
' and ConvertSizeCounter. IsMonochrome is passed down unchanged to ConvertTrackSetting, where it
' alone decides how the Copy, Print and PrintSend permissions are mapped. Unlike the address
' converters, no entry is filtered out by send mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V62toV71.Common

Namespace V62toV71.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Converts every source entry into a fresh V71 object, keeping order and count; an empty
    ''' source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
        Dim result As New DataObjectV71.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
            result.Add(CTrack.ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next sourceItem

        Return result
    End Function

    ''' <summary>
    ''' First collects the destination indexes, from intStartIndex on, flagged Appended or Modified.
    ''' It then overwrites them in order with source entries flagged Appended, Modified or Deleted,
    ''' and returns how many were written. Registered source entries are not moved and there is no
    ''' send-mode filter. Example: slots {0, 3} and source flags Deleted, Registered, Appended,
    ''' Modified write the first into 0, skip the second, write the third into 3, then stop at the
    ''' fourth and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' Doubles as the count of entries written and the index of the next unused slot in
        ' nSearchIndico.
        Dim nRet As Integer = 0
        Dim nIndex As Integer = 0
        Dim nSearchIndico() As Integer = Nothing
        ' Number of slots collected so far; after each ReDim it is also one more than the last
        ' valid index of nSearchIndico.
        Dim nCountNextDestListIndex = 0


        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For nIndex = intStartIndex To .Count - 1
                    Select Case .Item(nIndex).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve nSearchIndico(nCountNextDestListIndex)
                            nSearchIndico(nCountNextDestListIndex) = nIndex
                            nCountNextDestListIndex += 1
                        Case Else
                            Continue For
                    End Select
                Next nIndex

                If nCountNextDestListIndex > 0 Then
                    For Each oSourceListItem As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
                        Select Case oSourceListItem.EditFlag
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Checked before converting, so the first qualifying source entry
                                ' that finds no slot left ends the loop.
                                If nRet >= nCountNextDestListIndex Then Exit For
                                ' The destination item is passed ByVal, but as a reference to the
                                ' existing object, so ConvertItem fills that object in place and
                                ' the returned reference is discarded.
                                CTrack.ConvertItem(oSourceListItem, .Item(nSearchIndico(nRet)), IsMonochrome)
                                nRet += 1
                                Continue For
                            Case Else
                                Continue For
                        End Select
                    Next oSourceListItem
                End If

            End If

        End With


        Return nRet
    End Function

    ''' <summary>
    ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
    ''' source returns Nothing and leaves dest untouched. Because dest is ByVal, a newly created
    ''' object reaches the caller only through the return value. TrackSetting is always replaced by
    ''' a freshly built object. TrackCounter is replaced only when the source has one; otherwise
    ''' dest keeps its existing counter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfo
        Dim destTrckInfo As DataObjectV71.Device.UserAuth.CTrackInfo
        Dim intIndex As Integer
        Dim stSrcCnt As Integer
        Dim destCnt As DataObjectV71.Device.UserAuth.Parameter.CTrackCounter

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo

        With dest
            destTrckInfo = dest
            With destTrckInfo
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    destCnt = .TrackCounter
                    With destCnt
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0
                        ' Each of the five counter lists is rebuilt as a new collection, with one
                        ' converted item per source item in the same order, so earlier contents on
                        ' dest are discarded. Each source list must be non-Nothing, since its
                        ' Count is read.
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For stSrcCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(stSrcCnt), Nothing))
                        Next stSrcCnt
                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For stSrcCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(stSrcCnt), Nothing))
                        Next stSrcCnt
                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For stSrcCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(stSrcCnt), Nothing))
                        Next stSrcCnt
                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For stSrcCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(stSrcCnt), Nothing))
                        Next stSrcCnt
                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For stSrcCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(stSrcCnt), Nothing))
                        Next stSrcCnt
                    End With
                    destCnt = Nothing
                End If
                ' EditFlag goes through GetEditFlag because V62 and V71 use different enum types.
                ' IsExecuteCounterClear is copied even when the source has no counter.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            destTrckInfo = Nothing
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the setting into dest and returns it, creating dest when it is Nothing and handing
    ''' that back through the ByRef argument. TotalPrint, BwPrint, ColorPrint, ColorSend,
    ''' BoxNumberLimit and FunctionLimit are taken from dest and written into, so they must already
    ''' exist on it. The temporary locals only shorten the paths and are cleared without affecting
    ''' dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
        Dim destTrackSetting As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
        Dim destTotal As DataObjectV71.Device.UserAuth.Parameter.CTotalPrint
        Dim destBwPrint As DataObjectV71.Device.UserAuth.Parameter.CBwPrint
        Dim destColor As DataObjectV71.Device.UserAuth.Parameter.CColorPrint
        Dim destColorsend As DataObjectV71.Device.UserAuth.Parameter.CTrackColorSend
        Dim destBoxLimit As DataObjectV71.Device.UserAuth.Parameter.CTrackBoxLimit
        Dim destFuncLimit As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit

        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
        destTrackSetting = dest
        destTrackSetting.TrackID = source.TrackID
        destTrackSetting.TrackType = source.TrackType
        destTrackSetting.TrackName = source.TrackName
        destTrackSetting.TrackInfo = source.TrackInfo
        destTrackSetting.EnableTrackPassword = source.EnableTrackPassword
        destTrackSetting.TrackPassword = source.TrackPassword
        destTrackSetting.AccountStop = source.AccountStop
        destTotal = destTrackSetting.TotalPrint
        destTotal.Limit = source.TotalPrint.Limit
        destTotal.IsLimitOn = source.TotalPrint.IsLimitOn
        destTotal = Nothing
        destBwPrint = destTrackSetting.BwPrint
        destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
        destBwPrint.IsPrint = source.BwPrint.IsPrint
        destBwPrint.Limit = source.BwPrint.Limit
        destBwPrint = Nothing
        destColor = destTrackSetting.ColorPrint
        destColor.IsLimitOn = source.ColorPrint.IsLimitOn
        destColor.IsPrint = source.ColorPrint.IsPrint
        destColor.Limit = source.ColorPrint.Limit
        destColor = Nothing
        destColorsend = destTrackSetting.ColorSend
        destColorsend.IsSend = source.ColorSend.IsSend
        destColorsend = Nothing
        destBoxLimit = destTrackSetting.BoxNumberLimit
        destBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
        destBoxLimit.Limit = source.BoxNumberLimit.Limit
        destBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn
        destBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue
        destBoxLimit = Nothing
        destFuncLimit = destTrackSetting.FunctionLimit
        destFuncLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
        destFuncLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
        destFuncLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
        destFuncLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
        destFuncLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
        destFuncLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
        destFuncLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
        destFuncLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
        destFuncLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
        ' When IsMonochrome is False, the three permissions are copied as they are. When it is
        ' True, a "BlackOnly" value becomes "All" and any other value is copied. For example,
        ' EnableCopy2 "BlackOnly" becomes "All" when IsMonochrome is True but stays "BlackOnly"
        ' when it is False.
        If IsMonochrome = False Then
            destFuncLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
            destFuncLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
            destFuncLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
        Else
            If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                destFuncLimit.EnableCopy2 = "All"
            Else
                destFuncLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If

            If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                destFuncLimit.EnablePrint2 = "All"
            Else
                destFuncLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If

            If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                destFuncLimit.EnablePrintSend2 = "All"
            Else
                destFuncLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
        End If
        ' Scan and fax-send permissions are copied unchanged whatever IsMonochrome is.
        destFuncLimit.EnableScan2 = source.FunctionLimit.EnableScan2
        destFuncLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        destFuncLimit = Nothing
        destTrackSetting = Nothing

        Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count into dest, creating it when it is Nothing. ConvertItem always
    ''' passes Nothing, so each of its calls yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies SizeCode and Count into dest, creating it when it is Nothing. ConvertItem always
    ''' passes Nothing, so each of its calls yields a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
