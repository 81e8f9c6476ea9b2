' Converts user-auth track data from the V512s object model into the V74 model, either as a new
' collection or by overwriting entries of an existing one. CreateCollection and MoveCollection
' both go through ConvertItem for each track. ConvertItem in turn calls ConvertTrackSetting for
' the settings and ConvertTypeCounter/ConvertSizeCounter for each counter. IsMonochrome is passed
' down unchanged and only affects how the V74 function limits are derived.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V512stoV74.Common.CCommon

Namespace V512stoV74.UserAuth
Public Class CTrack

#Region "CreateCollection"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection()

        For Each source As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a fresh V74 item, so the result has one
            ' entry per source item in source order. A Nothing source item adds a Nothing entry
            ' rather than being skipped.
            destList.Add(CTrack.ConvertItem(source, Nothing, IsMonochrome))
        Next

        Return destList
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Refills existing Add or Modify entries of destList, from intStartIndex on, with converted
    ''' source items. The n-th source item whose flag is NoEdit, Delete or Modify goes into the n-th
    ''' such slot. Source items flagged Add are skipped. Returns how many entries were refilled.
    ''' Qualifying items beyond the last slot are not converted.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        ' Holds destList indices of refillable slots, in ascending order, so the n-th qualifying
        ' source item maps to editIndexList(n).
        Dim editIndexList() As Integer = Nothing
        Dim editfNum As Integer = 0
        Dim sourceCount As Integer = 0
        Dim i As Integer

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per match. Example: dest flags [Registered,
                            ' Appended, Modified, Appended] with intStartIndex 1 give {1, 2, 3}
                            ' and editfNum 3.
                            ReDim Preserve editIndexList(editfNum)
                            editIndexList(editfNum) = i
                            editfNum += 1
                    End Select
                Next

                If editfNum > 0 Then
                    For Each source As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is used. Example: with the three
                                ' slots above and source flags [Appended, Registered, Deleted],
                                ' the Appended item is skipped and the other two fill slots 1 and
                                ' 2. The function returns 2, and slot 3 keeps its old contents.
                                If sourceCount >= editfNum Then Exit For
                                ' The existing dest item is passed in, so it is overwritten in
                                ' place and the returned reference is not needed. destList itself
                                ' is never reassigned despite being ByRef.
                                ConvertItem(source, .Item(editIndexList(sourceCount)), IsMonochrome)
                                sourceCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return sourceCount
    End Function
#End Region

#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing without touching dest, even when a dest item was
        ' supplied.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            ' Only CreateCollection-style calls reach this; MoveCollection always supplies an
            ' existing item to overwrite.
            dest = New DataObjectV74.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Passing Nothing builds a new setting object, so any TrackSetting already on a reused
            ' dest is replaced rather than updated.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, a reused dest keeps whatever TrackCounter it already
            ' had. Otherwise a brand-new counter object replaces it.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim sourceCount As Integer = 0

                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is rebuilt from scratch in source order rather than appended to.
                    ' All five source lists must be non-null, because their Count is read
                    ' directly.
                    For sourceCount = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(sourceCount), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For sourceCount = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(sourceCount), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For sourceCount = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(sourceCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For sourceCount = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(sourceCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For sourceCount = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(sourceCount), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped from the V512s enum to the V74 enum rather than copied.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region


#Region "Track Setting"
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller passing a Nothing variable gets the new instance back in that
        ' variable as well as in the return value. source must not be Nothing, since its members
        ' are read unchecked.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' These nested groups are written field by field into the sub-objects dest already
            ' holds, not replaced.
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
                ' For colour devices, copy/print/print-send come from the two print permissions.
                ' Colour allowed gives "All" whether or not black-and-white is allowed. Only
                ' black-and-white allowed gives "BlackOnly". Neither allowed gives "Off".
                If IsMonochrome = False Then
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan never become "Off": they are "All" when colour sending is
                    ' allowed, otherwise "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' On monochrome devices the print permissions are ignored, and
                    ' copy/print/print-send are always "All".
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    ' Same colour-send rule as the colour branch, so fax/scan depend on ColorSend
                    ' regardless of IsMonochrome.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Both custom patterns are always disabled, whatever the target previously held.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False

        End With

        Return dest
    End Function
#End Region

#Region "Type Counter"
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        ' As in ConvertTrackSetting, a Nothing dest variable is filled with a new counter through
        ' ByRef. ConvertItem always passes Nothing, so each call yields a new object.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' Type and count are copied unchanged; source must be non-null.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "Size Counter"
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        ' A Nothing dest gets a new object, returned both through ByRef and as the result.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            ' Size code and count are copied unchanged with no mapping between the two models.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
