' Converts V71 track information into the V66s form. CreateCollection builds a new destination
' list by passing each source item through ConvertItem. MoveCollection instead overwrites existing
' destination items in place, starting at intStartIndex, and returns how many it wrote.
' ConvertItem copies the setting through ConvertTrackSetting, rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag.
' On monochrome targets, ConvertTrackSetting can narrow the copy and print limits from "All" to
' "BlackOnly", depending on oAppOption.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Print.CommonObject

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Common

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV66s.UserAuth
''' <summary>
''' Every member is Shared and the class keeps no fields, so calls share no state.
''' </summary>
Public Class CTrack

#Region "CTrackInfoCollection"
    ''' <summary>
    ''' Output order follows sourceList, one destination per source item. A Nothing item in
    ''' sourceList adds Nothing to the result, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
        Dim destList As New CTrackInfoCollection
        For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' pdfList collects the destination indexes that may be overwritten. It grows by one
        ' element per hit through ReDim Preserve, and stays Nothing when no slot qualifies.
        Dim pdfList() As Integer = Nothing
        Dim count As Integer = 0
        Dim index As Integer = 0
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    ' Only Modified and Deleted slots are taken. For example, flags Modified,
                    ' Appended, Deleted at indexes 2, 3, 4 with intStartIndex 2 give pdfList {2,
                    ' 4} and count 2.
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Modified, EEditFlag.Deleted
                            ReDim Preserve pdfList(count)
                            pdfList(count) = i
                            count = count + 1
                        Case Else
                    End Select
                Next

                If count > 0 Then
                    ' Moveの場合はdestのEditFlagを設定する必要がない為、
                    ' destの内容を直接書き換えますが、Riverとの整合性を確保する為、
                    ' ConverItemを利用します。
                    ' また、本来、destのEditFlagはsourceのEditFlagに従うので、もっと厳密な
                    ' やり方をしないといけませんが取りあえず、ModifyかDeleteかであれば、
                    ' つじつまが合えばいいだろうという事で、sourceのEditFlagがModifyかDeleteかで、
                    ' destのEditFlagは問わないようになっています。
                    For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        ' Appended source items are skipped and use no slot. Registered, Modified
                        ' and Deleted items fill the collected slots in order.
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Example with count 2 and source flags Registered, Appended,
                                ' Modified, Deleted: the first item goes to slot 2 and the third
                                ' to slot 4. The fourth then hits this exit, so any extra source
                                ' items are left unconverted.
                                If index >= count Then Exit For
                                ' Passing the existing slot makes ConvertItem write into that
                                ' object, so the return value can be ignored. ConvertItem also
                                ' replaces the slot's EditFlag with the mapped source flag.
                                ConvertItem(item, .Item(pdfList(index)), oAppOption, IsMonochrome)
                                index = index + 1
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        End Select
                    Next
                End If
            End If
        End With
        ' Number of slots written: at most count, and 0 when intStartIndex is out of range or no
        ' slot qualifies.
        Return index
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source and otherwise fills dest, creating it when Nothing is
    ''' passed. TrackSetting is always replaced by a newly built object rather than filled in place.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CTrackInfo
        End If
        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' When the source has no TrackCounter, the destination's TrackCounter is left as it
            ' was, which matters when MoveCollection passes a reused object.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' 使用枚数
                    Dim index As Integer = 0
                    ' Each counter list gets a new collection, so entries from a reused
                    ' destination do not pile up. The five source lists are read without a null
                    ' check.
                    .TotalCounterList = New CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next

                    ' コピー枚数
                    .CopyCounterList = New CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next


                    ' 印刷枚数
                    .PrintCounterList = New CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next


                    ' スキャン/Fax枚数
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    ' 合計原稿枚数
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next
                End With

            End If
            ' The V71 flag is translated into the V66s enum by CCommon.GetEditFlag rather than
            ' copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' csvからtrackパラメータを入力したときの挙動を再現するために追加
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function

    ''' <summary>
    ''' source and its nested objects are read without null checks. Because dest is ByRef, a
    ''' caller's Nothing variable receives the new object, while ConvertItem only uses the return
    ''' value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting,
                                               ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting
        End If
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
                'V6.0
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'V7.0
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' The monochrome narrowing applies only when both conditions hold. For example,
                ' IsMonochrome True with BulkFunctionConvertTrueIsColor False turns "All" into
                ' "BlackOnly", and any other value is copied. If either condition fails, all three
                ' values are copied unchanged.
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
                ' Scan and fax-send limits are copied as they are in every case, since they are
                ' not print output.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count into dest, creating it when Nothing is passed. ConvertItem
    ''' always passes Nothing, so each call yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying SizeCode and Count for one paper-size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With
        Return dest
    End Function
#End Region

End Class 'CTrack
End Namespace
