' Converts user-authentication track records (settings and usage counters) from the V74 data
' objects into the V611 data objects. CreateCollection builds a new V611 list, while
' MoveCollection writes converted items over existing entries of a V611 list. Both delegate each
' record to ConvertItem. ConvertItem rebuilds the track setting through ConvertTrackSetting and
' each counter list through ConvertTypeCounter or ConvertSizeCounter. The monochrome flag and the
' application option pass through unchanged to ConvertTrackSetting, the only place that reads
' them.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region


Namespace V74toV611.UserAuth
    Public Class CTrack

#Region "Public Method"
        'アイテムコレクション
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                , ByVal IsMonochrome As Boolean _
                                                ) As DataObjectV611.Device.UserAuth.CTrackInfoCollection

            ' Produces one output entry per source entry, in source order; a Nothing source entry
            ' yields a Nothing entry, because ConvertItem returns Nothing for it.
            Dim result As New DataObjectV611.Device.UserAuth.CTrackInfoCollection
            For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return result

        End Function

        ''' <summary>
        ''' Reuses slots in destList rather than appending, and returns how many slots were
        ''' overwritten; destList keeps its length.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                                                , ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection _
                                                , ByVal intStartIndex As Integer _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                , ByVal IsMonochrome As Boolean _
                                                ) As Integer
            ' Holds the destList indices that may be overwritten, grown by one element per match;
            ' it stays Nothing when no slot qualifies.
            Dim targetIndex() As Integer = Nothing
            Dim targetCount As Integer = 0
            Dim count As Integer = 0


            With destList

                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex <= .Count - 1) Then

                    ' Only slots from intStartIndex onward whose flag is Modified or Deleted are
                    ' collected; slots with any other flag are never touched.
                    For index As Integer = intStartIndex To .Count - 1

                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ReDim Preserve targetIndex(targetCount)
                                targetIndex(targetCount) = index
                                targetCount += 1

                        End Select

                    Next

                    ' With no free slots the source list is not read at all and 0 is returned.
                    If targetCount > 0 Then

                        ' Source items are consumed in order, and only those flagged Registered or
                        ' Modified are placed; others are skipped without using up a slot.
                        For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Stops once every collected slot is filled, so surplus source
                                    ' items are dropped; for example, dest flags Registered,
                                    ' Modified, Deleted, Modified with intStartIndex 1 give slots
                                    ' 1, 2 and 3, and a fourth qualifying source item is ignored.
                                    If count >= targetCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' updates it in place and the return value is not needed.
                                    ConvertItem(item, .Item(targetIndex(count)) _
                                                        , oAppOption, IsMonochrome)
                                    count += 1
                            End Select

                        Next

                    End If

                End If

            End With

            ' Equals the number of slots written, never more than the number of slots collected.
            Return count

        End Function


        ''' <summary>
        ''' When dest is given, it is modified and returned; when it is Nothing, a new V611 object
        ''' is created.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo _
                                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As DataObjectV611.Device.UserAuth.CTrackInfo
            Dim result As DataObjectV611.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing, and dest is left unchanged.
            If source Is Nothing Then
                result = Nothing
            Else
                If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.CTrackInfo
                With dest
                    ' Passing Nothing here means the V611 setting is always a fresh object,
                    ' replacing any setting the destination already held.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                    ' Without a source counter the destination's existing TrackCounter is kept as
                    ' it was.
                    If source.TrackCounter IsNot Nothing Then
                        .TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            Dim i As Integer = 0

                            ' Each counter list is built new, so earlier counter entries on the
                            ' destination are discarded, not merged.
                            .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                            Next

                            .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                            Next

                            .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                            Next

                            .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                            Next

                            .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                            Next

                        End With
                    End If

                    ' The V74 edit flag is mapped to the V611 flag by the shared common helper
                    ' rather than copied.
                    .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV611.Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With
                result = dest
            End If

            Return result

        End Function


        ''' <summary>
        ''' Copies every setting field one for one, except the copy, print and print-send
        ''' permissions, which may be narrowed for monochrome devices.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                   , ByVal IsMonochrome As Boolean _
                                                   ) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            ' Creates the target when the caller has none; since dest is ByRef, the new object
            ' also reaches the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' The nested limit objects on dest are filled in place, not replaced, so they must
                ' already exist on the destination setting.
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

                '内蔵HDDファイル数制限
                With .BoxNumberLimit
                    ' Both the older IsLimitOn/Limit pair and the V611 LimitOn/LimitValue pair are
                    ' carried over, so either form is available to V611 consumers.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    '[V61]'
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                    '[V61]'
                End With

                '機能の制限
                With .FunctionLimit

                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    '内蔵HDDからのUSBホストへのファイル操作(保存/削除)の許可
                    '内蔵HDDからのUSBへのファイル操作の許可
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    '認証デバイスからの支給
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                    '[V61]'
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '[BATケース:21844]
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        'コピー
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Only on a monochrome device whose option
                            ' BulkFunctionConvertTrueIsColor is False does "All" become
                            ' "BlackOnly"; for example, EnableCopy2 "All" becomes "BlackOnly"
                            ' while EnablePrint2 "BlackOnly" stays the same, and any other value
                            ' is copied. Because of AndAlso, oAppOption is read only when
                            ' IsMonochrome is True.
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        'プリント
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        'プリントサンド
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' Colour devices, or a True option, keep all three permissions exactly as
                        ' in the source.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    '[BATケース:21844]

                    'スキャン
                    .EnableScan2 = source.FunctionLimit.EnableScan2

                    'ファクス
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    '[V61]'

                End With

            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count; a Nothing dest is replaced by a new object, which is
        ''' also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                                                   , ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter _
                                                   ) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
                                                   , ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
                                                   ) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

#End Region

    End Class
End Namespace
