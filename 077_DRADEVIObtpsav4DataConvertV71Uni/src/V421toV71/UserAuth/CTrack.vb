' Converts department tracking accounts, each made of a setting and an optional set of usage
' counters, from V421 to V71. CreateCollection builds a new object for every entry. MoveCollection
' instead reuses destination slots flagged Appended or Modified and fills them in place with
' qualifying source entries. ConvertItem drives the work, handing the setting to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter, while
' IsMonochrome only changes how ConvertTrackSetting derives the function limits.
Imports System.Linq
Namespace V421toV71.UserAuth
''' <summary>
''' Converts department tracking accounts from the V421 object model to V71, either into new objects
''' or over existing destination entries.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' Every source entry is converted with no filter; a Nothing entry comes back from ConvertItem
    ''' as Nothing and is added as such.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
        Dim newColletion As DataObjectV71.Device.UserAuth.CTrackInfoCollection = New DataObjectV71.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
            newColletion.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return newColletion
    End Function

    ''' <summary>
    ''' Pairs destination slots flagged Appended or Modified, from intStartIndex on, in order with
    ''' source entries flagged Appended, Modified or Registered. Example: slots 0 and 3 flagged
    ''' Modified and three qualifying sources means the first two fill slots 0 and 3, the third is
    ''' dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intParamList() As Integer = Nothing
        Dim intSearch As Integer = 0
        Dim intMove As Integer = 0
        Dim item As DataObjectV421.Device.UserAuth.CTrackInfo

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For i = intStartIndex To (.Count - 1)
                    Select Case (.Item(i).EditFlag)
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per matching slot and stays Nothing when none
                            ' match, which the intSearch check below guards against.
                            ReDim Preserve intParamList(intSearch)
                            intParamList(intSearch) = i
                            intSearch += 1
                    End Select
                Next

                If intSearch > 0 Then
                    For Each item In sourceList
                        Select Case (item.EditFlag)
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is used; source entries with
                                ' other flags are skipped without taking a slot.
                                If intMove >= intSearch Then Exit For
                                ' The existing entry is filled in place, so the return value is
                                ' not needed. Unlike the abbreviated-dial move, nothing of the
                                ' slot is kept back, so TrackID and every other field come from
                                ' the source.
                                ConvertItem(item, .Item(intParamList(intMove)), IsMonochrome)
                                intMove += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intMove
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest, or a
    ''' new object when dest is Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                        ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo
        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new setting, so any setting
            ' already on dest is replaced rather than updated.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, the counter already on dest is left as it was.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    ' Each counter list is rebuilt from scratch in source order. The source lists
                    ' must exist, since their Count is read without a check.
                    .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The V421 edit flag is mapped to the V71 enumeration rather than copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies the account's identity, password and limits, then derives the V71 function limits
    ''' from the V421 print and send permissions and IsMonochrome. A Nothing dest gets a new object,
    ''' and the source must not be Nothing, since its members are read without a check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByVal IsMonochrome As Boolean) _
                                                As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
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

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                ' On a colour device, copy, scan and print follow the print flags: colour allowed
                ' gives All whatever the black-and-white flag, black-and-white only gives
                ' BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint True and
                ' BwPrint.IsPrint False yields All.
                If IsMonochrome = False Then
                    If source.ColorPrint.IsPrint = True AndAlso
                        source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso
                        source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso
                        source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and print send follow ColorSend alone: True gives All and False
                    ' gives BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device copy, print and print send are always All. Only scan
                    ' and fax send depend on ColorSend, with False giving BlackOnly.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Both custom patterns are always switched off, with no V421 value read.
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
    ''' Copies the counter type and count into dest, or into a new object when dest is Nothing;
    ''' ConvertItem always passes Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) _
                                           As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count the same way; ConvertItem also passes Nothing here, so each
    ''' size counter is a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) _
                                           As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class

End Namespace
