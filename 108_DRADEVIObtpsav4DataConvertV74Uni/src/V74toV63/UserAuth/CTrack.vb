Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV63.UserAuth
    Public Class CTrack

        ''' <summary>
        '''  Create the collection 
        ''' </summary>
        ''' <param name="sourceList">Collection dataObject which store the basic information need to be converted</param>
        ''' <returns>Collection dataObject contain the converted information</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection
            Dim objCollection As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection
            Dim objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo

            ' The output has the same count and order as sourceList. For example, three source
            ' items give three converted items at the same indexes.
            objCollection = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection()
            For Each objTrackInfo In sourceList
                objCollection.Add(ConvertItem(objTrackInfo, Nothing, oAppOption, IsMonochrome))
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Append items from source dataobject to destity dataobject
        ''' </summary>
        ''' <param name="sourceList">The source dataobject</param>
        ''' <param name="destList">The destinity dataobject</param>
        ''' <param name="intStartIndex">The index from start convert</param>
        ''' <returns>Number of items converted</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         ByVal oAppOption As CAppOption, _
                                         ByVal IsMonochrome As Boolean) As Integer
            Dim objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo

            Dim intIndex As Integer = 0
            Dim count As Integer = 0
            Dim intDestIndex As Integer() = Nothing

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' This collects, in order, the positions of destination items flagged Update or
                ' Add. For example, flags None, Add, Update and Add from index 0 give positions 1,
                ' 2 and 3.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intDestIndex(count)
                            intDestIndex(count) = i
                            count = count + 1
                    End Select
                Next

                If count > 0 Then
                    ' Source items flagged None, Update or Add are matched one-to-one, in order,
                    ' to the collected positions, and each overwrites its destination item in
                    ' place. Source items with any other flag are skipped and use no position.
                    ' Qualifying items beyond the last slot are not converted.
                    For Each objTrackInfo In sourceList
                        Select Case objTrackInfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                                If intIndex >= count Then Exit For
                                ConvertItem(objTrackInfo, destList(intDestIndex(intIndex)), oAppOption, IsMonochrome)
                                intIndex = intIndex + 1
                        End Select
                    Next
                End If
            End If

            ' This is the number of source items written, not the number of positions found.
            Return intIndex
        End Function

        ''' <summary>
        ''' Copy information from source dataObject to the destinity dataObject
        ''' </summary>
        ''' <param name="source">Dataobject contain source information</param>
        ''' <param name="dest">Dataobject contain destinity information</param>
        ''' <returns>Dataobject contain destinity information with result copied from source data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo

            ' A missing source gives Nothing. CreateCollection still adds that Nothing, so the
            ' result keeps one entry per source item.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied it is updated in place and returned, so callers may ignore the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' ConvertTrackSetting is given Nothing, so the destination always gets a new
                ' setting object, even when dest already held one. source.TrackSetting must not be
                ' Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, the destination keeps its existing TrackCounter.
                ' For a new destination that stays Nothing.
                If Not source.TrackCounter Is Nothing Then
                    ' The destination counter and each of its lists are rebuilt from scratch, with
                    ' order kept. Every source list must be non-null.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0

                        'Get the total counter list
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'Get the copy counter list
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'Get the print counter list
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'Get the scan fax counter list
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'Get the total page counter list
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The two data models have separate edit-flag enums, so the flag is mapped and not
                ' assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV63.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert the data information contain in source track setting to destity track setting object
        ''' </summary>
        ''' <param name="source">Source contain basic information</param>
        ''' <param name="dest">Destity object contain converted information</param>
        ''' <returns>CTrackSetting contain converted information</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a new object created here is also written back to the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ''Convert AccountStop
                .AccountStop = source.AccountStop

                ''COnvert another property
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

                ' Only the send permission exists for colour sending, so nothing else is copied
                ' here.
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' are, with no reconciling between them.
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

                    ' oAppOption is only read for monochrome devices, because AndAlso stops first.
                    ' A colour device can therefore pass Nothing as the option.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' Only the exact value "All" becomes "BlackOnly", and other values pass
                        ' through unchanged. For example, on a monochrome device with the option
                        ' False, "All" becomes "BlackOnly" and "None" stays "None". Scan and fax
                        ' settings below are never remapped.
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

                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        '''  Convert the information contain on source TypeCounter dataObject into destity TypeCounter dataobject
        ''' </summary>
        ''' <param name="source">Source object which contain basic information</param>
        ''' <param name="dest">Destity object which contain converted information</param>
        ''' <returns>CTypeCounter dataObject which already converted</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a new counter created here is also written back to the
            ' caller's variable. Callers here pass the literal Nothing, so every call creates a
            ' new counter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        '''  Convert the infomation contain in Source Size coutner dataObject into Destity Size counter dataObject
        ''' </summary>
        ''' <param name="source">Source dataObject contain the basic information</param>
        ''' <param name="dest">Destity dataObject contain converted information</param>
        ''' <returns>CSizeCounter dataObject which already converted</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            ' This works the same way as ConvertTypeCounter: a new object is created only when
            ' dest is Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
