' Converts V515s user tracking entries, made of settings plus optional counters, to V63.
' CreateCollection converts every entry into a new list. MoveCollection writes source entries into
' existing destList slots flagged Appended and reports how many it filled. ConvertItem does the
' per-entry work: ConvertTrackSetting builds the settings and derives function limits from the
' print and send permissions and IsMonochrome, while ConvertTypeCounter and ConvertSizeCounter
' copy single counters. IsMonochrome is passed unchanged from the collection methods down to
' ConvertTrackSetting.
Imports v63Auth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports p515sAuth = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports v63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports p515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace V515stoV63.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Each source entry gives one new V63 entry in the same order. ConvertItem returns Nothing
        ''' for a Nothing source, and that Nothing is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As p515sAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) _
            As v63Auth.CTrackInfoCollection

            Dim result As New v63Auth.CTrackInfoCollection
            For Each source As p515sAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return result

        End Function

        ''' <summary>
        ''' Reuses existing destList entries instead of adding. Indexes from intStartIndex onward
        ''' whose EditFlag is Appended are collected, then source entries flagged Deleted or
        ''' Registered are written into those slots in order until either side runs out. Example:
        ''' Count 4, intStartIndex 1, Appended at indexes 1 and 3, and three qualifying source
        ''' entries; the first two fill indexes 1 and 3, and 2 is returned. Unlike
        ''' CAbbr.MoveCollection, there is no send-mode filter and Modified entries are used on
        ''' neither side.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As p515sAuth.CTrackInfoCollection, _
            ByRef destList As v63Auth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) _
            As Integer

            Dim intIndex As Integer
            Dim intEditCount As Integer = 0
            ' Holds the collected slot indexes, grown by ReDim Preserve. It stays Nothing when
            ' intCount is 0, which the intCount > 0 check guards.
            Dim intArr() As Integer = Nothing
            Dim intCount As Integer = 0

            With destList
                ' Nothing is written unless intStartIndex is at most Count - 1. Otherwise destList
                ' is left as it is and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case v63.CEnumDefine.EEditFlag.Appended, _
                                v63.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intArr(intCount)
                                intArr(intCount) = intIndex
                                intCount += 1
                        End Select
                    Next

                    If intCount > 0 Then
                        For Each source As p515sAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case p515s.CEnumDefine.EEditFlag.Deleted, _
                                        p515s.CEnumDefine.EEditFlag.Deleted, _
                                        p515s.CEnumDefine.EEditFlag.Registered

                                    ' Reached only for a qualifying source entry, so the loop
                                    ' stops once every collected slot is filled.
                                    If intEditCount >= intCount Then Exit For
                                    ' The existing V63 entry is updated in place; ConvertItem's
                                    ' return value is not used.
                                    ConvertItem(source, .Item(intArr(intEditCount)), IsMonochrome)
                                    intEditCount += 1

                            End Select
                        Next
                    End If

                End If
            End With

            Return intEditCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when it is
        ''' Nothing. dest is ByVal, so a newly created entry reaches the caller only through the
        ''' return value. TrackSetting is always replaced by a new object. TrackCounter is rebuilt
        ''' only when the source has one, so a Nothing source TrackCounter leaves dest's existing
        ''' counter untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As p515sAuth.CTrackInfo, _
            ByVal dest As v63Auth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) _
            As v63Auth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New v63Auth.CTrackInfo
            End If

            Dim intIndex As Integer

            With dest

                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New v63Auth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intIndex = 0
                        ' Each of the four type-counter lists and the size-counter list is filled
                        ' item by item from the matching source list, keeping order; an empty
                        ' source list gives an empty V63 list.
                        .TotalCounterList = New v63Auth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            With .TotalCounterList
                                .Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                            End With
                        Next

                        .CopyCounterList = New v63Auth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            With .CopyCounterList
                                .Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                            End With
                        Next

                        .PrintCounterList = New v63Auth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            With .PrintCounterList
                                .Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                            End With
                        Next

                        .ScanFaxCounterList = New v63Auth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            With .ScanFaxCounterList
                                .Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                            End With
                        Next

                        .TotalSizeCounterList = New v63Auth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            With .TotalSizeCounterList
                                .Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                            End With
                        Next

                    End With

                End If

                ' EditFlag goes through GetEditFlag because the V515s and V63 models have separate
                ' EEditFlag enumerations.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing. Identity, password, print limits, colour send and box
        ''' number limit are copied straight across. The V63 FunctionLimit values are derived rather
        ''' than copied, and both custom patterns are always disabled.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As p515sAuth.Parameter.CTrackSetting, _
                ByRef dest As v63Auth.Parameter.CTrackSetting, _
                ByVal IsMonochrome As Boolean) As v63Auth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New v63Auth.Parameter.CTrackSetting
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


                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit

                    ' On a colour device (IsMonochrome False), copy, print and print-send follow
                    ' the print permissions. ColorPrint.IsPrint True gives "All" whatever BwPrint
                    ' says, BwPrint.IsPrint True alone gives "BlackOnly", and neither gives "Off".
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' "BlackOnly" for all three.
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True _
                            AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False _
                            AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True _
                            AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and scan get "All" when colour sending is allowed and
                        ' "BlackOnly" otherwise; the monochrome branch applies the same rule.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else

                        ' On a monochrome device the print permissions are ignored, and copy,
                        ' print and print-send are always "All".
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
                    ' CS Sendについてはここでは判定をしない

                End With

                ' Custom patterns are switched off for every converted entry, whatever dest held.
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
        ''' Creates dest when it is Nothing, copies the counter type and count, and returns dest.
        ''' Because dest is ByRef, the caller's variable also receives a newly created counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As p515sAuth.Parameter.CTypeCounter, _
            ByRef dest As v63Auth.Parameter.CTypeCounter) As v63Auth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New v63Auth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As p515sAuth.Parameter.CSizeCounter, _
                ByRef dest As v63Auth.Parameter.CSizeCounter) As v63Auth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New v63Auth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
