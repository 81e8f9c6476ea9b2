' Converts user-authentication track data from the V62 data objects to their V66 counterparts,
' either as a freshly built collection or by overwriting selected entries of an existing V66
' collection. ConvertItem is the core conversion: it delegates the settings block to
' ConvertTrackSetting and rebuilds each counter list entry by entry through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down unchanged to ConvertTrackSetting, the
' only place it changes any value. All members are shared and keep no state between calls.
Imports KM = DRADEVIO.bt.psa.v4

Namespace V62toV66.UserAuth
    Public Class CTrack

#Region "Collection"

        ''' <summary>
        ''' Builds a new V66 collection with one converted entry per source entry, in source order.
        ''' Each entry is converted into a fresh object because ConvertItem receives Nothing as its
        ''' destination. An empty source gives an empty collection, and a Nothing entry is added as
        ''' Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As KM.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) As KM.DataObjectV66.Device.UserAuth.CTrackInfoCollection

            Dim DestList As New KM.DataObjectV66.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As KM.DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
                DestList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return DestList

        End Function

        ''' <summary>
        ''' Overwrites existing V66 entries in place instead of appending new ones, and returns how
        ''' many source entries were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As KM.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As KM.DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal IsMonochrome As Boolean) As Integer

            Dim destIndex As Integer
            Dim projListCount As Integer = 0
            Dim projList As Integer() = Nothing
            Dim i As Integer = 0

            With destList
                ' A start index past the last entry skips all work, so the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' Collects, in ascending order, the indexes of destination entries from
                    ' intStartIndex onward that are flagged Appended or Modified; only these slots
                    ' may be overwritten.
                    For destIndex = intStartIndex To .Count - 1
                        Select Case .Item(destIndex).EditFlag
                            Case KM.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                   KM.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one slot for each match, so
                                ' projListCount always equals its length.
                                ReDim Preserve projList(projListCount)
                                projList(projListCount) = destIndex
                                projListCount += 1
                        End Select
                    Next

                    If projListCount > 0 Then
                        ' Pairs qualifying source entries with the collected slots in order. For
                        ' example, with slots {2, 4} and source flags Registered, another flag,
                        ' Modified, the first entry goes to slot 2, the second is skipped, the
                        ' third goes to slot 4, and 2 is returned.
                        For Each projItem As KM.DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
                            Select Case projItem.EditFlag
                                ' The V62 flags are compared against the V66 enumeration values,
                                ' so this test relies on both enumerations having the same numeric
                                ' values.
                                Case KM.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     KM.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     KM.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot has been filled, so surplus
                                    ' source entries are ignored.
                                    If i >= projListCount Then Exit For
                                    ' The return value is not needed because ConvertItem writes
                                    ' into the existing destination object it is given.
                                    ConvertItem(projItem, .Item(projList(i)), IsMonochrome)
                                    i += 1
                            End Select
                        Next
                    End If

                End If
            End With

            Return i

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills the supplied destination, or a
        ''' new one if none is given, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KM.DataObjectV62.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As KM.DataObjectV66.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As KM.DataObjectV66.Device.UserAuth.CTrackInfo
            Dim intCount As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New KM.DataObjectV66.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new settings object, so any
                ' settings already held by dest are replaced rather than merged.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter block, dest keeps whatever counter block it
                ' already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New KM.DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intCount = 0

                        ' Each counter list is recreated before filling, so entries already held
                        ' by dest are not kept and the order of the source list is preserved.
                        .TotalCounterList = New KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        .CopyCounterList = New KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        .PrintCounterList = New KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        ' Size counters use their own collection and converter because they carry
                        ' a size code rather than a counter type.
                        .TotalSizeCounterList = New KM.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through the shared helper instead of being copied
                ' directly, because the V62 and V66 flags belong to different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the track settings field by field. source must not be Nothing, because its
        ''' members are read without a check. dest is ByRef, so a caller that passes a Nothing
        ''' variable gets the new object back in that variable as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As KM.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As KM.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As KM.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New KM.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested blocks write into sub-objects already present on dest. The function
                ' never creates them, so a new or supplied dest must already hold them.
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
                    ' On colour devices the three colour-mode restrictions are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a black-only restriction has no meaning, so
                        ' "BlackOnly" is widened to "All". For example, EnableCopy2 = "BlackOnly"
                        ' with IsMonochrome True becomes "All", and any other value passes through
                        ' unchanged.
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
                    ' Scan and fax-send restrictions are copied as they are, whatever the
                    ' IsMonochrome setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into the given or newly created V66 counter. The
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As KM.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New KM.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies the size code and count the same way as ConvertTypeCounter, creating the
        ''' destination when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As KM.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As KM.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As KM.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New KM.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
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
