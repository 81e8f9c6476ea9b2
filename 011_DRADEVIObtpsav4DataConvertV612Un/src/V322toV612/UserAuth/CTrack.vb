' Converts V322 track records into V612 track records, either building a new V612 collection or
' writing into entries of an existing one. CreateCollection and MoveCollection both hand each
' source record to ConvertItem. ConvertItem fills a destination CTrackInfo, passing the setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Every
' method is Shared and keeps no state. A Nothing destination argument makes a converter allocate a
' fresh V612 object, while a given one is overwritten in place. IsMonochrome is passed down
' unchanged, and only ConvertTrackSetting acts on it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V322toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V322toV612.UserAuth
    Public Class CTrack

#Region "Create Collection"

        ''' <summary>
        ''' Create collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
            ' Each source entry gets a new V612 object because Nothing is passed as the
            ' destination. A Nothing entry in sourceList is added as Nothing, since ConvertItem
            ' returns Nothing for it. sourceList itself must not be Nothing, as For Each over it
            ' would throw.
            Dim result As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))

            Next

            Return result
        End Function

        ''' <summary>
        ''' Move collection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer, cnt As Integer
            Dim aryConvert() As Integer = Nothing

            cnt = 0
            Dim j As Integer = 0
            With destList
                ' Nothing is converted and 0 is returned unless intStartIndex is below Count,
                ' so a start index beyond the last entry leaves destList untouched.
                If (intStartIndex <= .Count - 1) Then
                    ' The first pass records, in order, the indexes of destination entries flagged
                    ' Appended or Modified; these are the only slots that can be overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified

                                ReDim Preserve aryConvert(cnt)
                                aryConvert(cnt) = i

                                cnt += 1

                        End Select
                    Next

                    If (cnt > 0) Then
                        ' The second pass pairs the j-th source entry flagged Registered or
                        ' Modified with the j-th recorded slot. Example: destList flags
                        ' Registered, Appended, Modified, Appended with intStartIndex 1 give
                        ' aryConvert = {1, 2, 3}. With five matching source entries only the first
                        ' three are written and 3 is returned; with two matching entries slots 1
                        ' and 2 are written and 2 is returned.
                        For Each sourceItem As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded slot is filled, so surplus source
                                    ' entries are ignored rather than indexing past the end of
                                    ' aryConvert.
                                    If j >= cnt Then Exit For
                                    ' The existing destination object is updated in place,
                                    ' including its EditFlag, which ConvertItem replaces with the
                                    ' mapped source flag.
                                    ConvertItem(sourceItem, .Item(aryConvert(j)), IsMonochrome)

                                    j += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of slots written. This can be less than cnt when sourceList has
            ' fewer matching entries, and is 0 when no slot qualified.
            Return j
        End Function

#End Region

#Region "Convert Item"

        ''' <summary>
        ''' Convert item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing, which CreateCollection then stores as an entry.
            If (source Is Nothing) Then Return Nothing
            If (dest Is Nothing) Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo

            Dim i As Integer

            With dest

                ' TrackSetting is always rebuilt as a new object because Nothing is passed, so the
                ' setting on a reused dest is replaced, not merged.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was, so a reused
                ' dest keeps its previous counter.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID

                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' Each counter list is rebuilt from scratch in source order. The source
                        ' lists must not be Nothing, since their Count is read.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The V322 flag is translated by CCommon.GetEditFlag rather than copied, since
                ' source and destination use separate CEnumDefine types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

#End Region

#Region "Item"

        ''' <summary>
        ''' Convert track setting
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            ' source is read without a Nothing check, so it and its TotalPrint, BwPrint,
            ' ColorPrint, ColorSend and BoxNumberLimit parts must be present. Because dest is
            ' ByRef, a caller's Nothing variable receives the new object.
            If (dest Is Nothing) Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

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

                    ' When IsMonochrome is False, the copy, scan and print limits derive from the
                    ' two print permissions. Colour allowed gives All whatever the black-and-white
                    ' setting, black-and-white only gives BlackOnly, and neither gives Off.
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives BlackOnly
                    ' for all three.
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

                        ' Fax send and print send follow ColorSend alone: All when colour sending
                        ' is allowed, otherwise BlackOnly, never Off.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        ' With IsMonochrome True the print permissions are ignored. Copy, print
                        ' and print send are always All, and only scan and fax send depend on
                        ' ColorSend.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If

                End With

                ' Both custom patterns are disabled for every converted setting, since nothing in
                ' the V322 setting is read for them.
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
        ''' Convert type counter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are copied; other fields of a reused dest keep their
            ' values.
            If (dest Is Nothing) Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType

                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert size counter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            ' Copies SizeCode and Count. ConvertItem always passes Nothing here, so each size
            ' counter it converts is a new object.
            If (dest Is Nothing) Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode

                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
