' Converts V71 track entries, each a track setting plus optional usage counters, into V60 objects.
' CreateCollection builds a new V60 collection with one converted entry per source entry, while
' MoveCollection writes source entries into existing V60 slots that are flagged Deleted or
' Modified. Both go through ConvertItem, which delegates the setting to ConvertTrackSetting and
' each counter to ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through
' CCommon. The unqualified type names here resolve to the V60 classes through the imports.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V71toV60.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection

            ' Every source entry is converted into a fresh destination, in source order; a Nothing
            ' entry is added as Nothing because ConvertItem returns Nothing for it. The list
            ' itself must not be Nothing.
            For Each oItem As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function


        ''' <summary>
        ''' Reuses existing V60 slots instead of appending. From intStartIndex on, it collects the
        ''' indices of destination entries flagged Deleted or Modified, then converts source entries
        ''' flagged Appended, Registered or Modified into those slots in order, stops when the slots
        ''' run out, and returns how many it filled. For example, destination flags Registered,
        ''' Deleted, Modified, Registered, Deleted with intStartIndex 1 give slots 1, 2 and 4.
        ''' Source flags Appended, Deleted, Modified then fill slots 1 and 2 and return 2, leaving
        ''' slot 4 unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer = 0
            Dim intDestIndexArray() As Integer = Nothing
            Dim intDestCount As Integer = 0
            Dim intSourceIndex As Integer = 0


            With destList

                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one per match and keeps earlier
                                ' indices; it stays Nothing when no slot qualifies, which is why
                                ' the count is checked before it is read.
                                ReDim Preserve intDestIndexArray(intDestCount)
                                intDestIndexArray(intDestCount) = i
                                intDestCount += 1
                        End Select
                    Next

                    If intDestCount > 0 Then
                        For Each oItem As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                            Select Case oItem.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Checked before converting so that the array is never read
                                    ' past its last index. Source entries beyond the available
                                    ' slots are not written anywhere, and the return value tells
                                    ' the caller how many were placed.
                                    If intSourceIndex >= intDestCount Then Exit For
                                    ' The existing destination object is updated in place, so it
                                    ' takes the source's edit flag. Its track setting is replaced
                                    ' by a new object, but its old counters remain if the source
                                    ' has no TrackCounter.
                                    ConvertItem(oItem, .Item(intDestIndexArray(intSourceIndex)), oAppOption, IsMonochrome)
                                    intSourceIndex = intSourceIndex + 1
                            End Select

                        Next

                    End If

                End If
            End With


            Return intSourceIndex
        End Function


        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If
            With dest
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' Counters are rebuilt only when the source has them; otherwise the destination's
                ' TrackCounter is not touched.
                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New CTrackCounter


                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0


                        ' Each counter list is a new collection filled in source order, so
                        ' counters never accumulate on a reused destination; the source lists must
                        ' not be Nothing.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i


                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i


                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i


                    End With

                End If

                ' The edit flag goes through CCommon.GetEditFlag, which casts by numeric value and
                ' returns the V60 default for a flag it does not list.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CTrackSetting

            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest
                ' The track password and its enable flag are copied as stored. TotalPrint, BwPrint
                ' and the other nested limit objects are filled, not created, so they must already
                ' exist on the destination.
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

                    ' Color permissions are downgraded only for a monochrome device when the app
                    ' option does not treat True as color. In that case All becomes BlackOnly for
                    ' copy, print and print-send, while Off, BlackOnly and any other value pass
                    ' through. For example, an EnablePrint2 of All becomes BlackOnly, but on a
                    ' color device, or with the option True, it stays All.
                    If IsMonochrome AndAlso _
                       oAppOption.BulkFunctionConvertTrueIsColor = False Then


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

                    ' Scan and fax-send are never downgraded and are copied unchanged in every
                    ' case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With


            Return dest
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If
            With dest
                ' Creates the destination only when Nothing is passed; ConvertItem always passes
                ' Nothing, so every counter in a converted entry is a new object with its type and
                ' count copied.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
