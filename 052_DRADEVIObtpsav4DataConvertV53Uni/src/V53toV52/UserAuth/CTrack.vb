' Converts V53 track records into V52 ones, either by building a new V52 collection or by
' overwriting chosen slots of an existing one. CreateCollection and MoveCollection both pass each
' record through ConvertItem. ConvertItem hands the settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. It always builds a new V52 settings
' object and rebuilds the counter lists whenever the source has counters. IsMonochrome and the
' application option affect only how the copy, print and print-send colour limits are carried
' over.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports USRAUTH = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports USRAUTH2 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V53toV52.UserAuth

    Public Class CTrack

#Region "Static Method"
        ''' <summary>
        ''' create CTrackInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection _
            (ByVal sourceList As USRAUTH.CTrackInfoCollection, _
             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
             ByVal IsMonochrome As Boolean) _
        As USRAUTH2.CTrackInfoCollection

            ' Source order is kept, and every item gets a fresh V52 object because ConvertItem is
            ' passed Nothing as its target. A Nothing entry in sourceList adds Nothing to the
            ' result.
            Dim ret As New USRAUTH2.CTrackInfoCollection

            For Each item As USRAUTH.CTrackInfo In sourceList
                ret.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Reuses existing V52 slots instead of appending. From intStartIndex onward it collects
        ''' the indices of destList items flagged Appended or Deleted, then overwrites those items
        ''' in place with source items flagged Appended, Modified or Registered, paired in order. It
        ''' returns how many slots were written. Example: destList flags [Registered, Appended,
        ''' Deleted, Appended] with intStartIndex 1 give slots 1, 2 and 3; sourceList flags
        ''' [Modified, Deleted, Appended] fill slot 1 from the first source item and slot 2 from the
        ''' third, returning 2.
        ''' </summary>
        Public Shared Function MoveCollection _
            (ByVal sourceList As USRAUTH.CTrackInfoCollection, _
             ByRef destList As USRAUTH2.CTrackInfoCollection, _
             ByVal intStartIndex As Integer, _
             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
             ByVal IsMonochrome As Boolean) As Integer
            Dim intTargetIndex() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intCount As Integer = 0

            With destList
                ' Nothing is scanned unless intStartIndex is below Count. Otherwise the
                ' function returns 0 and destList is left unchanged.
                If intStartIndex < .Count Then
                    For I As Integer = intStartIndex To .Count - 1
                        Select Case .Item(I).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per qualifying slot, so after the
                                ' scan it holds exactly intTargetCount indices in ascending order.
                                ReDim Preserve intTargetIndex(intTargetCount)
                                intTargetIndex(intTargetCount) = I
                                intTargetCount += 1
                        End Select
                    Next

                    If intTargetCount > 0 Then
                        For Each item As USRAUTH.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Once every collected slot is filled, the loop stops and the
                                    ' remaining qualifying source items are not moved.
                                    If intCount >= intTargetCount Then Exit For
                                    ' Converting into the existing destList item changes it in
                                    ' place. The slot takes the source item's edit flag and a new
                                    ' TrackSetting, and keeps its old TrackCounter if the source
                                    ' has none.
                                    Call ConvertItem(item, .Item(intTargetIndex(intCount)), oAppOption, IsMonochrome)
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCount
        End Function

        ''' <param name="IsMonochrome">monochrome -> true, color -> false</param>
        Public Shared Function ConvertItem _
            (ByVal source As USRAUTH.CTrackInfo, _
             ByVal dest As USRAUTH2.CTrackInfo, _
             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
             ByVal IsMonochrome As Boolean) _
        As USRAUTH2.CTrackInfo
            Dim intIdx As Integer
            Dim ret As USRAUTH2.CTrackInfo

            ' A Nothing source returns Nothing and leaves dest untouched. Otherwise dest, or a new
            ' object when dest is Nothing, is filled and returned. source.TrackSetting must be
            ' set, because ConvertTrackSetting reads its fields without a check.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New USRAUTH2.CTrackInfo
            ret = dest

            With ret
                ' Passing Nothing makes ConvertTrackSetting create a new settings object, so any
                ' TrackSetting already on dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, the dest's existing TrackCounter is left as it
                ' was. Otherwise a new one replaces it, and all five source counter lists must be
                ' non-Nothing because their Count is read directly.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New USRAUTH2.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intIdx = 0

                        ' Each list is a new collection filled in source order, so entries from an
                        ' earlier conversion into the same dest are dropped, not merged.
                        .TotalCounterList = New USRAUTH2.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter _
                                                      (source.TrackCounter.TotalCounterList(intIdx), _
                                                       Nothing))
                        Next

                        .CopyCounterList = New USRAUTH2.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter _
                                                     (source.TrackCounter.CopyCounterList(intIdx), _
                                                      Nothing))
                        Next

                        .PrintCounterList = New USRAUTH2.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter _
                                                      (source.TrackCounter.PrintCounterList(intIdx), _
                                                       Nothing))
                        Next

                        .ScanFaxCounterList = New USRAUTH2.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter _
                                                        (source.TrackCounter.ScanFaxCounterList(intIdx), _
                                                         Nothing))
                        Next

                        .TotalSizeCounterList = New USRAUTH2.Parameter.CSizeCounterCollection
                        For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter _
                                                          (source.TrackCounter.TotalSizeCounterList(intIdx), _
                                                           Nothing))
                        Next
                    End With
                End If


                ' Flags outside GetEditFlag's mapping become the V52 enum's default value.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV52.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return ret
        End Function


#Region "sub function"
        ''' <param name="IsMonochrome">monochrome -> true, color -> false</param>
        Public Shared Function ConvertTrackSetting _
            (ByVal source As USRAUTH.Parameter.CTrackSetting, _
             ByRef dest As USRAUTH2.Parameter.CTrackSetting, _
             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
             ByVal IsMonochrome As Boolean) _
        As USRAUTH2.Parameter.CTrackSetting

            Dim ret As USRAUTH2.Parameter.CTrackSetting

            ' When dest is Nothing, a new object is created and, because dest is ByRef, handed
            ' back to the caller's variable. The nested TotalPrint, BwPrint, ColorPrint,
            ' ColorSend, BoxNumberLimit and FunctionLimit objects are written into, not created,
            ' so they must already exist on dest, and the same groups must be set on source.
            If dest Is Nothing Then dest = New USRAUTH2.Parameter.CTrackSetting
            ret = dest

            With ret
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

                    '160725 QRFactory Copy/Print Setting Color Setting
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        'monochrome
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Reached only on a monochrome device when
                            ' BulkFunctionConvertTrueIsColor is off. Example: EnableCopy2 "All"
                            ' becomes "BlackOnly", while "Off" or any other value passes through
                            ' unchanged.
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
                        'color
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        ' On a colour device, or when the option forces colour, the three values
                        ' are copied unchanged. Because AndAlso short-circuits, oAppOption is not
                        ' read when IsMonochrome is False, so it may be Nothing then.
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send limits are copied unchanged whatever the colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest first when it is Nothing.
        ''' Because dest is ByRef, a newly created object also replaces the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter _
            (ByVal source As USRAUTH.Parameter.CTypeCounter, _
             ByRef dest As USRAUTH2.Parameter.CTypeCounter) _
        As USRAUTH2.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New USRAUTH2.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying the paper size code and its
        ''' count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter _
            (ByVal source As USRAUTH.Parameter.CSizeCounter, _
             ByRef dest As USRAUTH2.Parameter.CSizeCounter) _
        As USRAUTH2.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New USRAUTH2.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#End Region

    End Class

End Namespace
