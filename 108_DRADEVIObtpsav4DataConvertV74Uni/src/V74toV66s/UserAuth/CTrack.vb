' Converts user-auth tracking records from the V74 device data model into the V66s model.
' CreateCollection builds a new V66s list, while MoveCollection overwrites existing V66s entries
' in place. Both pass each record through ConvertItem, which uses ConvertTrackSetting for the
' settings block and ConvertTypeCounter and ConvertSizeCounter for the counter lists. All members
' are Shared and keep no state between calls. The app option and the monochrome flag are passed
' down only to decide how the colour-related function limits are written.
Imports DataObjectV74Device = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DataObjectV66sDevice = DRADEVIO.bt.psa.v4.DataObjectV66s.Device
Imports PluginAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV66s.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Returns a new V66s collection with one entry per source entry, in source order, whatever
        ''' each entry's EditFlag is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74Device.UserAuth.CTrackInfoCollection, _
            ByVal oAppOption As PluginAppOption.CAppOption, _
            ByVal IsMonochrome As Boolean _
            ) As DataObjectV66sDevice.UserAuth.CTrackInfoCollection
            Dim oData As DataObjectV74Device.UserAuth.CTrackInfo
            Dim oDataList As New DataObjectV66sDevice.UserAuth.CTrackInfoCollection

            For Each oData In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V66s object;
                ' a Nothing source entry adds Nothing to the list.
                oDataList.Add(ConvertItem(oData, Nothing, oAppOption, IsMonochrome))
            Next

            Return oDataList
        End Function


        ''' <summary>
        ''' Overwrites existing destination entries instead of adding new ones and returns how many
        ''' were written. Example: destList has 5 entries, intStartIndex is 1, and entries 1 to 4
        ''' are flagged Registered, other, Modified, Registered, so the slots are 1, 3 and 4. If
        ''' sourceList holds four Registered or Modified entries, the first three fill slots 1, 3
        ''' and 4 in that order, the fourth is dropped, and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV66sDevice.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As PluginAppOption.CAppOption, _
            ByVal IsMonochrome As Boolean _
            ) As Integer
            Dim i As Integer = 0
            Dim intDestIndex As Integer
            ' Holds the destination indices that may be overwritten, in ascending order; it stays
            ' Nothing when no entry qualifies.
            Dim aintSearchIndex() As Integer = Nothing
            Dim intSearchIndexCnt As Integer = 0
            Dim oData As DataObjectV74Device.UserAuth.CTrackInfo

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' for search target's index
                For intDestIndex = intStartIndex To destList.Count - 1
                    Select Case destList(intDestIndex).EditFlag
                        Case DataObjectV66sDevice.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV66sDevice.Common.CEnumDefine.EEditFlag.Registered

                            ' The array grows by one element for each match, so intSearchIndexCnt
                            ' always equals its length.
                            ReDim Preserve aintSearchIndex(intSearchIndexCnt)
                            aintSearchIndex(intSearchIndexCnt) = intDestIndex
                            intSearchIndexCnt += 1
                    End Select
                Next

                ' copy instance
                If intSearchIndexCnt > 0 Then
                    ' Source entries with any other EditFlag are skipped and do not use up a
                    ' destination slot.
                    For Each oData In sourceList
                        Select Case oData.EditFlag
                            Case DataObjectV74Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV74Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV74Device.Common.CEnumDefine.EEditFlag.Registered

                                ' i is both the next slot to fill and the running count of entries
                                ' written, so the loop stops once every recorded slot has been
                                ' used.
                                If i >= intSearchIndexCnt Then Exit For
                                ' The return value is ignored because ConvertItem writes into the
                                ' existing destination object itself.
                                ConvertItem(oData, destList(aintSearchIndex(i)), oAppOption, IsMonochrome)
                                i += 1
                        End Select
                    Next
                End If
            End If

            Return i
        End Function


        ' copy instance
        Public Shared Function ConvertItem(ByVal source As DataObjectV74Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66sDevice.UserAuth.CTrackInfo, ByVal oAppOption As PluginAppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66sDevice.UserAuth.CTrackInfo
            ' Converts one record. When dest is given, that object is updated and returned. When
            ' dest is Nothing, a new object is created and returned.
            Dim oDestInstance As DataObjectV66sDevice.UserAuth.CTrackInfo
            Dim TrackSetting As DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting
            ' A Nothing source gives Nothing, and dest is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV66sDevice.UserAuth.CTrackInfo
            End If

            oDestInstance = dest

            With oDestInstance

                ' A new settings object is always built here, so any TrackSetting already on a
                ' reused dest is replaced, not merged.
                TrackSetting = Nothing
                TrackSetting = ConvertTrackSetting(source.TrackSetting, TrackSetting, oAppOption, IsMonochrome)
                .TrackSetting = TrackSetting

                ' When the source has no counter, a reused dest keeps its existing TrackCounter.
                ' When the source has a counter, dest gets a newly built one.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV66sDevice.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each of the five counter lists is rebuilt from scratch, item by item and
                        ' in source order, so the destination lists end up the same length as the
                        ' source lists.
                        .TotalCounterList = New DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV66sDevice.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV66sDevice.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The edit state is mapped through the shared helper rather than copied directly,
                ' because the two models use different EEditFlag enums.
                .EditFlag = UnityToUnity.V74toV66s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return oDestInstance
        End Function


        ''' <summary>
        ''' Copies the settings field by field into dest, creating dest first when it is Nothing.
        ''' Because dest is ByRef, a newly created object is also handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As PluginAppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New DataObjectV66sDevice.UserAuth.Parameter.CTrackSetting()
            End If


            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Fields the two models share under the same name are copied unchanged; only the
                ' three function limits below can change value.
                .AccountStop = source.AccountStop

                ' Total Print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Black & White Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Full Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Box Number
                With .BoxNumberLimit
                    ' Both forms of the box limit, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' carried over.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                ' Function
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

                    ' On a monochrome device, unless the option asks to keep colour, "All" for
                    ' copy, print and print-send is narrowed to "BlackOnly" and any other value
                    ' passes through. Example: EnableCopy2 = "All", IsMonochrome = True and
                    ' BulkFunctionConvertTrueIsColor = False give "BlackOnly". With the option
                    ' True, "All" is kept.
                    If (IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                        If (source.FunctionLimit.EnableCopy2 = "All") Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "All") Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If (source.FunctionLimit.EnablePrintSend2 = "All") Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send limits are copied as they are, whatever the colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a counter's type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each call returns a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter) As DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV66sDevice.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
				.CounterType = source.CounterType
                .Count = source.Count
			End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but for size counters, copying the size code and
        ''' count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter) As DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV66sDevice.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' All members are Shared, so an instance is never needed to convert data.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class
End Namespace
