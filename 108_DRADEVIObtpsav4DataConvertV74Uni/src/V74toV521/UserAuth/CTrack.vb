' Converts track records and their counters from the V74 user-auth object model into the V521 one,
' copying field by field. CreateCollection builds a new destination list, while MoveCollection
' writes into entries an existing destination list already holds. Both hand each record to
' ConvertItem, which delegates the setting block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The application option and the monochrome switch are
' only passed down to ConvertTrackSetting, where they decide whether colour function rights are
' narrowed.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV521.Common
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V74toV521.UserAuth
Public Class CTrack

#Region "Method"

    ''' <summary>
    ''' Converts every source record in order, so the result has the same count and order as
    ''' sourceList; a Nothing source item reaches Add as Nothing, because ConvertItem returns
    ''' Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestAuth.CTrackInfoCollection
        Dim destList As New DestAuth.CTrackInfoCollection
        For Each source As SrcAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(source:=source, dest:=Nothing, oAppOption:=oAppOption, IsMonochrome:=IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place rather than appending, and returns how many
    ''' were written. The k-th source record flagged Registered or Modified goes into the k-th
    ''' destination slot flagged Registered or Modified at or after intStartIndex. Example:
    ''' destination flags Registered, other, Modified, Registered with intStartIndex 1 give slots 2
    ''' and 3. Three eligible source records then fill slots 2 and 3, the third is skipped, and the
    ''' result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DestAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim IndexTable() As Integer = Nothing
        Dim Counter As Integer = 0
        Dim Cell As Integer = 0
        '
        ' インデックス作成
        If (intStartIndex <= destList.Count - 1) Then
            Dim i As Integer
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DestCommon.CEnumDefine.EEditFlag.Registered, _
                                DestCommon.CEnumDefine.EEditFlag.Modified
                        ' The table grows by one element per matching slot, so after the loop
                        ' Counter equals its length.
                        ReDim Preserve IndexTable(Counter)
                        IndexTable(Counter) = i
                        Counter += 1
                End Select
            Next

            If (Counter > 0) Then
                ' Source records with any other flag are passed over and do not use up a slot.
                For Each source As SrcAuth.CTrackInfo In sourceList
                    Select Case source.EditFlag
                        Case SrcCommon.CEnumDefine.EEditFlag.Registered, _
                                    SrcCommon.CEnumDefine.EEditFlag.Modified, _
                                    SrcCommon.CEnumDefine.EEditFlag.Registered
                            ' Stops once every collected slot has been filled, so extra source
                            ' records are ignored.
                            If Cell >= Counter Then Exit For
                            CTrack.ConvertItem(source:=source, dest:=destList(IndexTable(Cell)), oAppOption:=oAppOption, IsMonochrome:=IsMonochrome)
                            Cell += 1
                    End Select
                Next
            End If
        End If
        Return Cell
    End Function
    ''' <summary>
    ''' With a dest given, the same object is updated and returned; otherwise a new one is made. A
    ''' Nothing source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DestAuth.CTrackInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestAuth.CTrackInfo
        If (source Is Nothing) Then
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New DestAuth.CTrackInfo
        End If

        With dest
            ' The setting is always built as a new object, so a setting already on dest is
            ' replaced and never updated in place.
            .TrackSetting = CTrack.ConvertTrackSetting(source:=source.TrackSetting, dest:=Nothing, oAppOption:=oAppOption, IsMonochrome:=IsMonochrome)
            ' When the source has no counter block, dest keeps whatever TrackCounter it already
            ' had.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New DestParam.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each of the five counter lists is rebuilt from empty, and each source list
                    ' is read through Count, so all five must be non-null whenever the counter
                    ' block exists.
                    .TotalCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source:=source.TrackCounter.TotalCounterList(i), dest:=Nothing))
                    Next

                    .CopyCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source:=source.TrackCounter.CopyCounterList(i), dest:=Nothing))
                    Next

                    .PrintCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source:=source.TrackCounter.PrintCounterList(i), dest:=Nothing))
                    Next

                    .ScanFaxCounterList = New DestParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source:=source.TrackCounter.ScanFaxCounterList(i), dest:=Nothing))
                    Next
                    '
                    ' v4.0
                    '
                    .TotalSizeCounterList = New DestParam.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source:=source.TrackCounter.TotalSizeCounterList(i), dest:=Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated between the two enum types through CCommon rather than
            ' cast directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' The source must not be Nothing, since its members are read without a check. Nested blocks
    ''' such as TotalPrint are written into the sub-objects dest already holds, not assigned new
    ''' ones.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DestParam.CTrackSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DestParam.CTrackSetting
        If (dest Is Nothing) Then
            dest = New DestParam.CTrackSetting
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                '' v4.0.1 add
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                '' v4.1
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                '2018.05.30 Start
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
                '2018.05.30 End

                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
    ''' ByRef, a new object is also handed back through the argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DestParam.CTypeCounter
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
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DestParam.CSizeCounter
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
