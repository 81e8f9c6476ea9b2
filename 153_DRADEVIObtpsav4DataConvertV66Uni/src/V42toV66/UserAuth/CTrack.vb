' Converts track records, with their settings and usage counters, from the V42 data objects to the
' V66 data objects. CreateCollection builds a fresh V66 list. MoveCollection instead writes source
' values onto existing V66 items that are flagged Appended or Modified, pairing them in order.
' Both go through ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. The IsMonochrome flag is passed all the way down to
' ConvertTrackSetting, where it chooses how the print permissions map to the V66 function limits.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.Common
Namespace V42toV66.UserAuth
    Public Class CTrack
#Region "Devices.Common　CTrackメソッド群"

        ''' <summary>
        ''' DataObjectV42から、DataObjectV66への型変換を行う(バージョン間の差分がない場合でも、型変換のために必要) 
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        ''' <returns>CTrackInfoCollection</returns>
        Public Shared Overloads Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' Each source item is converted with no destination, so ConvertItem allocates a new
            ' V66 item; an empty source gives an empty list. A Nothing entry in the source is
            ' added as Nothing, since ConvertItem returns Nothing for it.
            Dim destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection = New DataObjectV66.Device.UserAuth.CTrackInfoCollection

            For Each oPrev As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(oPrev, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' DataObjectV42から、DataObjectV66への値移動を行う
        ''' </summary>
        ''' <param name="sourceList">CTrackInfoCollection</param>
        ''' <param name="destList">CTrackInfoCollection</param>
        ''' <param name="intStartIndex">Integer</param>
        ''' <returns>Integer</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim idxDest As Integer
            ' Holds the destination positions selected for overwriting; it stays Nothing until the
            ' first match and grows by one slot for each match.
            Dim arrIndex As Integer() = Nothing
            Dim countEdit As Integer = 0
            Dim idxDetail As Integer = 0

            With destList
                ' When intStartIndex is past the last destination item, nothing is changed and 0
                ' is returned.
                If intStartIndex <= (.Count - 1) Then
                    '基本設定のトラックIDを取得(条件絞込用)
                    For idxDest = intStartIndex To .Count - 1
                        ' Only destination items at or after intStartIndex flagged Appended or
                        ' Modified become targets. For example, flags Registered, Appended,
                        ' Modified with a start of 0 give arrIndex = {1, 2} and countEdit = 2.
                        Select Case .Item(idxDest).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrIndex(countEdit)
                                arrIndex(countEdit) = idxDest
                                countEdit += 1
                            Case Else
                        End Select
                    Next

                    If countEdit > 0 Then
                        ' Source items are paired in order with the collected positions.
                        ' Registered, Appended and Modified items each take the next slot, while
                        ' Deleted items are skipped without taking one.
                        For Each oPrev As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                            Select Case oPrev.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so surplus source
                                    ' items are ignored; with fewer source items, the later slots
                                    ' keep their old values.
                                    If idxDetail >= countEdit Then Exit For
                                    ' The destination item is filled in place, so the return value
                                    ' is not needed. With source flags Registered, Deleted,
                                    ' Modified and arrIndex {1, 2}, the first item goes to
                                    ' position 1 and the third to position 2.
                                    ConvertItem(oPrev, .Item(arrIndex(idxDetail)), IsMonochrome)
                                    idxDetail += 1
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of source items actually written, which is at most countEdit.
            Return idxDetail
        End Function

        ''' <summary>
        ''' DataObjectV42から、DataObjectV66への型変換を行う
        ''' </summary>
        ''' <param name="source">CTrackInfo:変換元オブジェクト</param>
        ''' <param name="dest">CTrackInfo:変換先オブジェクト</param>
        ''' <returns>CTrackInfo</returns> 
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
            Dim idx As Integer

            ' A missing source yields Nothing and leaves the destination untouched.
            If source Is Nothing Then Return Nothing
            ' A supplied destination is reused and its fields are overwritten; otherwise a new
            ' item is created.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo

            With dest
                ' The setting is always built as a new object, because Nothing is passed, so any
                ' setting the reused destination already held is replaced.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
                ' Counters are rebuilt only when the source has them. Otherwise a reused
                ' destination keeps its previous TrackCounter, and a new one keeps whatever its
                ' constructor set.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        idx = 0 ''20080226
                        ' Each counter list is recreated and filled element by element, so the V66
                        ' lists match the source lists in order and length.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                        Next

                        '''''' 2012/10/26
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count.
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through CCommon.GetEditFlag because the V42 and V66 flag
                ' enums are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' dest is ByRef, so when a new setting is created here the caller's variable also receives
        ''' it. The flat fields and the nested limit groups are copied value by value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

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
                    ' Color model: copy, scan and print depend on both print permissions, with
                    ' color taking priority. Any color permission gives "All", black-and-white
                    ' alone gives "BlackOnly", and neither gives "Off". For example,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly" for all
                    ' three.
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send follow ColorSend alone; without color send they
                        ' fall back to "BlackOnly" rather than "Off".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' Monochrome model: BwPrint alone decides copy, print send and print, each
                        ' "All" or "Off". Scan and print send swap groups compared with the color
                        ' branch.
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' In the monochrome model, scan is tied to ColorSend together with fax
                        ' send.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Custom patterns are always turned off, since nothing in the V42 source is read
                ' for them.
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
        ''' DataObjectV42から、DataObjectV66への型変換を行う
        ''' </summary>
        ''' <param name="source">CTypeCounter:変換元オブジェクト</param>
        ''' <param name="dest">CTypeCounter:変換先オブジェクト</param>
        ''' <returns>CTypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count; a new object is created only when no destination
            ' is given, and ByRef hands it back to the caller.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and count instead of the
            ' counter type.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
