' Converts user-auth track data from the V50 data objects into their V51 counterparts.
' CreateCollection builds a fresh V51 list, while MoveCollection overwrites selected items of an
' existing V51 list in place. Both hand each item to ConvertItem, which fills the track setting,
' the counter lists and the edit flag. ConvertItem relies on ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter, and each of these fills a given destination or
' creates one when it receives Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50tov51.Common

Namespace V50tov51.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Passing Nothing as the destination makes ConvertItem create a new V51 item per source
        ''' item, so the result is always a new list in source order, with the same count as
        ''' sourceList. An empty source gives an empty list.
        ''' </summary>
        Public Overloads Shared Function CreateCollection( _
               ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection

            For Each srcItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(srcItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses existing V51 items instead of appending, and returns how many were overwritten.
        ''' destList is changed through its items. The collection itself is never replaced.
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
               ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
               ByRef destList As CTrackInfoCollection, _
               ByVal intStartIndex As Integer) As Integer

            ' Holds the destList indexes that may be overwritten, in ascending order. It grows by
            ' one element per hit, so it stays Nothing when nothing qualifies.
            Dim intArrayNumber() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intCount2 As Integer = 0

            With destList
                ' Nothing is scanned unless intStartIndex is below Count, so a start beyond the
                ' last index returns 0.
                If intStartIndex < .Count Then
                    For index As Integer = intStartIndex To .Count - 1
                        ' Only items flagged Appended or Modified become targets. The empty Case
                        ' branches fall through to the recording step below, while every other
                        ' flag skips the item.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve intArrayNumber(intCount)
                        intArrayNumber(intCount) = index
                        intCount += 1
                    Next

                    ' With no target slots the source is never scanned and 0 is returned.
                    If intCount > 0 Then
                        For Each srcItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source items flagged Registered or Deleted are moved. For
                            ' example, suppose destList items 1 to 4 are flagged Appended,
                            ' Registered, Modified and Appended and intStartIndex is 1. The slots
                            ' become {1,3,4}. A source of Registered, Appended and Deleted then
                            ' writes source item 0 into destList(1) and source item 2 into
                            ' destList(3), and the method returns 2.
                            Select Case srcItem.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case Else
                                    Continue For
                            End Select

                            ' The nth qualifying source item always goes to the nth collected
                            ' slot. Qualifying source items beyond the slots are not moved.
                            If intCount2 >= intCount Then Exit For
                            ' The existing destination object is filled in place, so references
                            ' held elsewhere see the new values. Its EditFlag is also replaced by
                            ' the mapped source flag.
                            ConvertItem(srcItem, .Item(intArrayNumber(intCount2)))
                            intCount2 += 1
                        Next
                    End If
                End If
                Return intCount2
            End With
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. dest is passed ByVal, so a new object created here
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
               ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
               ByVal dest As DataObjectV51.Device.UserAuth.CTrackInfo) As DataObjectV51.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.CTrackInfo
            End If

            Dim intIndex As Integer = 0

            With dest
                ' Nothing is passed as the destination, so the setting is always a newly created
                ' object, even when dest was reused.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                ' When a counter exists, a new one replaces it completely.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0
                        '----- Total Counter
                        .TotalCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next intIndex

                        .CopyCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next intIndex

                        .PrintCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next intIndex

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next intIndex

                        '----- Size Counter
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next intIndex
                    End With
                End If
                ' The V50 flag is translated through CCommon rather than copied, because the two
                ' versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Expects a non-null source, since its members are read without a check. Because dest is
        ''' ByRef, a caller's variable holding Nothing receives the new instance.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting( _
               ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
               ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' These blocks write into the nested objects dest already holds rather than
                ' assigning new ones. This means dest must expose them as non-null.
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
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' These three copy/print limits pass through a CCommon conversion, while scan
                    ' and fax-send values are copied directly.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.FunctionLimit.EnableCopy2)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.FunctionLimit.EnablePrint2)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.FunctionLimit.EnablePrintSend2)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' No source value is read for the custom patterns, so converted data always has
                ' them switched off.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count unchanged. When dest is Nothing a new object is
        ''' created, and as dest is ByRef the caller's variable receives it.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( _
               ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
               ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( _
               ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
               ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
