Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace V40tov52.UserAuth
Public Class CTrack
#Region "Function Summary"
    ''' <summary>
    ''' Function for create object form Original Collection to Destination Collection
    ''' </summary>
    ''' <param name="sourceList">Data Original Collection</param>
    ''' <returns>Data Destination Collection</returns>
    ''' <remarks>Create object form Original Collection to Destination Collection</remarks>
#End Region
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim destList As CTrackInfoCollection = New CTrackInfoCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
            ' A Nothing source item adds a Nothing entry, so the positions stay aligned with
            ' sourceList.
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destList
    End Function

#Region "Function Summary"
    ''' <summary>
    ''' Get data to destination collection.
    ''' </summary>
    ''' <param name="sourceList">Data Original Collection</param>
    ''' <param name="destList">Data Destination Collection</param>
    ''' <param name="intStartIndex">Start index in Destination Collection</param>
    ''' <returns>Number of converted items</returns>
    ''' <remarks>Set data of Original Collection to deleted or edited items of Destination Collection</remarks>
#End Region
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intArrMergeSort As Integer() = Nothing
        Dim intNewLength As Integer = 0
        Dim i As Integer = 0

        With destList
            ' Only the entries from intStartIndex onward are considered as targets. With no
            ' entry left from it, nothing is written and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For intIndex = intStartIndex To .Count - 1
                    ' Only Delete and Edited entries are collected as slots to overwrite; all
                    ' other entries are skipped and left untouched.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Do nothing for new information not sending
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Do nothing for new information not sending
                        Case Else
                            Continue For
                    End Select

                    ' Slot indexes are stored in list order. For flags [NoEdit, Delete, Add,
                    ' Edited] and start 0, the slots are [1, 3].
                    ReDim Preserve intArrMergeSort(intNewLength)
                    intArrMergeSort(intNewLength) = intIndex
                    intNewLength = intNewLength + 1
                Next

                If intNewLength > 0 Then
                    Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
                    For Each sourceItem In sourceList
                        ' Only NoEdit, Add and IsDefault source items are written, filling the
                        ' slots in order. The first such item goes to slot 1 and the second to
                        ' slot 3. Other source items neither use a slot nor count.
                        If i >= intNewLength Then Exit For
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                                'Set information for destination collection
                                ConvertItem(sourceItem, .Item(intArrMergeSort(i)))
                                i = i + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' This is the number of slots overwritten, not the number of source items read.
        Return i
    End Function

#Region "Function Summary"
    ''' <summary>
    ''' Function convert  object from Original Object to Destination Object
    ''' </summary>
    ''' <param name="source">Original Object</param>
    ''' <param name="dest">Destination Object</param>
    ''' <returns>dest</returns>
    ''' <remarks>Convert  object from Original Object to Destination Object</remarks>
#End Region
    ''' <summary>
    ''' This fills dest in place when one is given, otherwise it creates a new item. The same
    ''' instance is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As CTrackInfo) As CTrackInfo
        ' A Nothing source gives back Nothing even when dest was supplied, and dest is left
        ' unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        With dest
            ' TrackSetting is always rebuilt from a new object, so any setting already on dest is
            ' replaced.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When source has no counter, a dest passed in by the caller keeps its existing
            ' TrackCounter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each counter list is created anew before it is filled, so entries already on
                    ' dest are not kept or duplicated.
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count() - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count() - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count() - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count() - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count() - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The flag is translated rather than assigned directly, because source and dest use
            ' separate EEditFlag enum types.
            .EditFlag = UnityToUnity.V40tov52.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

#Region "Function Summary"
    ''' <summary>
    ''' Function convert  object from Original Object to Destination Object
    ''' </summary>
    ''' <param name="source">Original Object</param>
    ''' <param name="dest">Destination Object</param>
    ''' <returns>dest</returns>
    ''' <remarks>Convert  object from Original Object to Destination Object</remarks>
#End Region
    ''' <summary>
    ''' source and all of its parameter groups are read without null checks, so they must be set. A
    ''' dest created here is handed back through ByRef and also returned.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As CTrackSetting) As CTrackSetting
        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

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

            ' : 1101-32_Box function authentication  ----- START -----
            With .BoxNumberLimit
                ' Both the Limit/IsLimitOn pair and the LimitOn/LimitValue pair are copied. The
                ' two pairs are kept separately, and neither is derived from the other.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                '20121213 upd for redmine #274 start
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
                '20121213 upd for redmine #274 end
            End With
            ' : 1101-32_Box function authentication  ----- END -----

            ' : SRM_v40 migration 
            With .FunctionLimit
                ' Colour permission alone decides "All", whatever the black-and-white setting is.
                ' Black-and-white only gives "BlackOnly", and neither gives "Off".
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnableScan2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Without colour send, fax and print-send fall back to "BlackOnly", never "Off".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnablePrintSend2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                End If
            End With

            'Copy custom pattern
            With .CopyCustomPattern
                ' The custom patterns are always disabled, whatever state dest had before.
                .IsEnable = False
            End With
            'Scan custom pattern
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

#Region "Function Summary"
    ''' <summary>
    ''' Function convert  object from Original Object to Destination Object
    ''' </summary>
    ''' <param name="source">Original Object</param>
    ''' <param name="dest">Destination Object</param>
    ''' <returns>dest</returns>
    ''' <remarks>Convert  object from Original Object to Destination Object</remarks>
#End Region
    ''' <summary>
    ''' source must not be Nothing. A dest created here is handed back through ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                      ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

#Region "Function Summary"
    ''' <summary>
    ''' Function convert  object from Original Object to Destination Object
    ''' </summary>
    ''' <param name="source">Original Object</param>
    ''' <param name="dest">Destination Object</param>
    ''' <returns>dest</returns>
    ''' <remarks>Convert  object from Original Object to Destination Object</remarks>
#End Region
    ''' <summary>
    ''' source must not be Nothing. A dest created here is handed back through ByRef.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                      ByRef dest As CSizeCounter) As CSizeCounter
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
