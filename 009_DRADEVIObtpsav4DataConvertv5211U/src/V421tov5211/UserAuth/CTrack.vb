' Converts track records from the V421 user-authentication data objects into their V5211
' counterparts. CreateCollection builds a new destination list, while MoveCollection overwrites
' destination entries that already exist. Both pass each record to ConvertItem, which hands the
' track settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome is passed down unchanged and only changes how
' ConvertTrackSetting derives the function limits. Every method is Shared and works only on its
' arguments, so no state is kept between calls.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V421tov5211.Common

Namespace V421tov5211.UserAuth
Public Class CTrack

#Region "Create Collection"

    ''' <summary>
    ''' Converts the source entries in source order. A Nothing entry converts to Nothing, and that
    ''' Nothing is still passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfoCollection
        Dim Collection As New DestUserAuth.CTrackInfoCollection

        For Each item As SrcUserAuth.CTrackInfo In sourceList
            Collection.Add(ConvertItem(item, , IsMonochrome))
        Next

        Return Collection
    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' First records, from intStartIndex upward, the indices of destination entries flagged
    ''' Modified or Appended. Then it pairs each source entry flagged Registered, Appended or
    ''' Modified with the next recorded index and returns how many were written. Example: indices 2
    ''' and 4 are Modified and Appended and index 3 has any other flag, so the slots are 2 and 4.
    ''' With three eligible source entries, the first two are written to 2 and 4, the third is
    ''' dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection,
                                          ByRef destList As DestUserAuth.CTrackInfoCollection, _
                                     ByVal intStartIndex As Integer, _
                                     ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim lngSourceIndex As Integer()
        Dim intArrayCount As Integer

        intArrayCount = 0
        lngSourceIndex = Nothing

        ' When intStartIndex is above Count - 1 the whole pass is skipped and 0 is returned.
        ' For example, with Count 5 the start index must be 4 or less.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case Else
                        Continue For
                End Select

                ' The array grows by one for each writable slot, so it ends with exactly
                ' intArrayCount indices in ascending order.
                ReDim Preserve lngSourceIndex(intArrayCount)
                lngSourceIndex(intArrayCount) = i
                intArrayCount = intArrayCount + 1
            Next

            j = 0
            ' When no slot is writable, the source is never read and j stays 0.
            If intArrayCount > 0 Then
                For Each item As SrcUserAuth.CTrackInfo In sourceList
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Source entries with other flags are skipped without using up a slot.
                            ' Once every slot is filled, the remaining source entries are ignored.
                            If j >= intArrayCount Then
                                Exit For
                            End If
                            ' The existing destination object is filled in place, so the returned
                            ' reference is not needed.
                            ConvertItem(item, destList.Item(lngSourceIndex(j)), IsMonochrome)
                            j = j + 1
                    End Select
                Next
            End If
        End If
        Return j
    End Function

#End Region

#Region "Convert Item"

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
    ''' Nothing. TrackSetting is always replaced by a newly built object. TrackCounter is rebuilt
    ''' only when the source has one, so a reused dest otherwise keeps its old counter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, _
                                       Optional ByVal dest As DestUserAuth.CTrackInfo = Nothing, _
                                       Optional ByVal IsMonochrome As Boolean = False) As DestUserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DestUserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest
            'CTrackInfo
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, IsMonochrome:=IsMonochrome)

            If Not source.TrackCounter Is Nothing Then
                ' Each list starts empty and is refilled, so entries already in a reused
                ' destination are discarded rather than merged.
                .TrackCounter = New DestParameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    .TotalCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i)))
                    Next

                    .CopyCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i)))
                    Next

                    .PrintCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i)))
                    Next

                    .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i)))
                    Next

                    .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i)))
                    Next

                End With   'CTrackCounter
            End If

            ' The flag is translated between the two enum types through CCommon.GetEditFlag, not
            ' copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With   'CTrackInfo

        Return dest
    End Function

    ''' <summary>
    ''' Needs a non-Nothing source and Dest members ColorSend, BoxNumberLimit, FunctionLimit,
    ''' CopyCustomPattern and ScanCustomPattern that are not Nothing, because each one is entered
    ''' with With and assigned into.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, _
                                               Optional ByRef Dest As DestParameter.CTrackSetting = Nothing, _
                                               Optional ByVal IsMonochrome As Boolean = False) As DestParameter.CTrackSetting
        If Dest Is Nothing Then
            Dest = New DestParameter.CTrackSetting
        End If

        With Dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '.ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '.BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '.FunctionLimit
            With .FunctionLimit
                ' For colour devices, copy, scan and print share one value. Colour print enabled
                ' gives All whatever the black-and-white flag is, black-and-white only gives
                ' BlackOnly, and neither gives Off. For example, ColorPrint False with BwPrint
                ' True yields BlackOnly for all three.
                If Not IsMonochrome Then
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

                    ' In this branch fax send is never Off: it is All when colour sending is
                    ' allowed and BlackOnly otherwise.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    ' On monochrome devices, copy and print are always All. Scan ignores the print
                    ' flags and follows the same colour-send rule as fax send.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With   '.FunctionLimit

            '.CopyCustomPattern
            With .CopyCustomPattern
                ' Both custom patterns are always switched off, whatever Dest held before.
                .IsEnable = False
            End With   '.CopyCustomPattern

            '.ScanCustomPattern
            With .ScanCustomPattern
                .IsEnable = False
            End With   '.ScanCustomPattern

        End With   'CTrackSetting

        Return Dest
    End Function

    ''' <summary>
    ''' Because Dest is ByRef, a caller that passes a Nothing variable gets the newly created object
    ''' back in that variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                        Optional ByRef Dest As DestParameter.CTypeCounter = Nothing) As DestParameter.CTypeCounter
        If Dest Is Nothing Then
            Dest = New DestParameter.CTypeCounter
        End If

        With Dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return Dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, applied to size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                         Optional ByRef Dest As DestParameter.CSizeCounter = Nothing) As DestParameter.CSizeCounter
        If Dest Is Nothing Then
            Dest = New DestParameter.CSizeCounter
        End If

        With Dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return Dest
    End Function

#End Region

End Class
End Namespace
