Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV611.UserAuth
    ''' <summary>
    ''' Shared helpers that map one account's usage-tracking data from the V71 object model to the
    ''' V611 one. They either build a new V611 list or refill existing V611 entries in place.
    ''' </summary>
    Public Class CTrack

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Create the collection of the track information for input device destination. </summary>
        ''' <param name="sourceList">
        '''     Object of the track information list collection in the input device. </param>
        ''' <param name="oAppOption">
        '''     Object of the AppOption class. </param>
        ''' <param name="IsMonochrome">
        '''     <para>True:  Monochrome model. </para>
        '''     <para>False: Color model.      </para></param>
        ''' <returns>
        '''     Object of the track information list collection for input device destination. </returns>
        '''--------------------------------------------------------------------
        Public Shared Function CreateCollection( _
             ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection _
           , ByVal oAppOption As CAppOption _
           , ByVal IsMonochrome As Boolean _
           ) As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

            ' Every source element produces one entry, in source order. Nothing is matched against
            ' an existing device list.
            Dim destList As New v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
            Dim targetItem As v4.DataObjectV71.Device.UserAuth.CTrackInfo

            ' A Nothing element in sourceList makes ConvertItem return Nothing, and that Nothing
            ' is still added to the list.
            For Each targetItem In sourceList
                '-----------------------------------------------
                ' Convert each element
                '-----------------------------------------------
                destList.Add(CTrack.ConvertItem(targetItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Move the track information to the collection for output device destination. </summary>
        ''' <param name="sourceList">
        '''     Object of the track information list collection in the input device. </param>
        ''' <param name="destList">
        '''     Object of the track information list collection in the output device. </param>
        ''' <param name="intStartIndex">
        '''     <para>0 <= when the value is equal to or more than 0,</para>
        '''     <para>index of the track information to start adding from. </para></param>
        ''' <param name="oAppOption">
        '''     Object of the AppOption class. </param>
        ''' <param name="IsMonochrome">
        '''     <para>True:  Monochrome model. </para>
        '''     <para>False: Color model.      </para></param>
        ''' <returns>
        '''     <para>0 <= When the track information is added to the output list:</para>
        '''     <para>    Number of added lines                                  </para>
        ''' <para>0 > When the information is not added in the output list:</para>
        ''' <para>    Status code indicating that error occurred in the function call</para></returns>
        '''--------------------------------------------------------------------
        Public Shared Function MoveCollection( _
             ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection _
           , ByRef destList As v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection _
           , ByVal intStartIndex As Integer _
           , ByVal oAppOption As CAppOption _
           , ByVal IsMonochrome As Boolean _
           ) As Integer

            ' Slots in destList are reused, never appended. The return value counts the source
            ' items written into those slots.
            Dim targetItem As v4.DataObjectV71.Device.UserAuth.CTrackInfo
            Dim intEmptyIndexList() As Integer = Nothing
            Dim intEmptyCount As Integer = 0
            Dim intTargetCount As Integer = 0
            Dim nPos As Integer   ' Count
            Dim nMax As Integer   ' End point

            ' When intStartIndex is past the last index of destList, nothing is scanned and
            ' 0 is returned.
            With destList
                '-----------------------------------------------
                ' Check whether there is a blank and add
                '-----------------------------------------------
                If (intStartIndex < .Count) Then
                    ' Entries flagged eNew or eDNewU count as free slots. Their indexes are
                    ' collected in ascending order, so source items fill the lowest free slot
                    ' first.
                    For nPos = intStartIndex To (.Count - 1)
                        Select Case .Item(nPos).EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one element per free slot found. It stays
                                ' Nothing when no slot is free, and the guard below stops it from
                                ' being read then.
                                ReDim Preserve intEmptyIndexList(intEmptyCount)
                                intEmptyIndexList(intEmptyCount) = nPos
                                intEmptyCount += 1
                            Case Else
                                ' There is no process
                        End Select
                    Next

                    ' Source items are written only when at least one free slot was found.
                    If (intEmptyCount > 0) Then
                        ' Only source items flagged eNone, eOld or eDeleted are written. Every
                        ' other flag is skipped and does not use up a slot.
                        For Each targetItem In sourceList
                            Select Case targetItem.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '-----------------------------------------------
                                    ' Convert each element
                                    '-----------------------------------------------
                                    If intTargetCount >= intEmptyCount Then Exit For
                                    CTrack.ConvertItem(targetItem, .Item(intEmptyIndexList(intTargetCount)), oAppOption, IsMonochrome)
                                    ' The return value of ConvertItem is ignored here. The
                                    ' existing slot object is passed as dest and is filled in
                                    ' place, so destList already holds the result.
                                    intTargetCount += 1
                                Case Else
                                    ' There is no process
                            End Select
                        Next
                    End If
                End If
            End With

            Return intTargetCount

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Convert to the data in the output device. </summary>
        ''' <param name="source">
        '''     Object of the setting information in the input device. </param>
        ''' <param name="oAppOption">
        '''     Object of the AppOption class. </param>
        ''' <param name="IsMonochrome">
        '''     <para>True:  Monochrome model. </para>
        '''     <para>False: Color model.      </para></param>
        ''' <returns>
        '''     Object of the setting information in the output device. </returns>
        '''--------------------------------------------------------------------
        Public Shared Function ConvertItem( _
             ByVal source As v4.DataObjectV71.Device.UserAuth.CTrackInfo _
           , ByVal dest As v4.DataObjectV611.Device.UserAuth.CTrackInfo _
           , ByVal oAppOption As CAppOption _
           , ByVal IsMonochrome As Boolean _
           ) As v4.DataObjectV611.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing, and any dest passed in is left untouched.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' A dest that is passed in is changed in place and then returned. A new object is
            ' created only when none is supplied.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV611.Device.UserAuth.CTrackInfo
            End If

            ' TrackSetting is always replaced by a new object rather than filled in, because
            ' Nothing is passed as its dest. Settings already on a reused slot are therefore not
            ' kept.
            With dest
                '-----------------------------------------------
                ' Create each element
                '-----------------------------------------------
                .TrackSetting = CTrack.ConvertTrackSetting( _
                    source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' With no source counter, .TrackCounter is not assigned. A reused dest keeps the
                ' counter it already had.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        '-----------------------------------------------
                        ' TotalCounterList
                        '-----------------------------------------------
                        .TotalCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is created anew before it is filled, so a reused slot
                        ' never mixes old and new entries. An empty source list gives an empty
                        ' collection, because the loop runs zero times.
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.TotalCounterList(i) _
                              , Nothing _
                              ))
                        Next

                        '-----------------------------------------------
                        ' CopyCounterList
                        '-----------------------------------------------
                        .CopyCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.CopyCounterList(i) _
                              , Nothing _
                              ))
                        Next

                        '-----------------------------------------------
                        ' PrintCounterList
                        '-----------------------------------------------
                        .PrintCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.PrintCounterList(i) _
                              , Nothing _
                              ))
                        Next

                        '-----------------------------------------------
                        ' ScanFaxCounterList
                        '-----------------------------------------------
                        .ScanFaxCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                source.TrackCounter.ScanFaxCounterList(i) _
                              , Nothing _
                              ))
                        Next

                        '-----------------------------------------------
                        ' TotalSizeCounterList
                        '-----------------------------------------------
                        .TotalSizeCounterList = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                source.TrackCounter.TotalSizeCounterList(i) _
                              , Nothing _
                              ))
                        Next

                    End With
                End If

                '-----------------------------------------------
                ' EditFlag
                '-----------------------------------------------
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


                ' EditFlag and IsExecuteCounterClear are set after the contents, whether or not a
                ' source counter was present.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Convert to the track setting cdata in the output device. </summary>
        ''' <param name="source">
        '''     Object of the setting information in the input device. </param>
        ''' <param name="oAppOption">
        '''     Object of the AppOption class. </param>
        ''' <param name="IsMonochrome">
        '''     <para>True:  Monochrome model. </para>
        '''     <para>False: Color model.      </para></param>
        ''' <returns>
        '''     Object of the track setting information in the output device. </returns>
        '''--------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting( _
             ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting _
           , ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting _
           , ByVal oAppOption As CAppOption _
           , ByVal IsMonochrome As Boolean _
           ) As v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

            ' This function assigns only to the members of the nested objects such as TotalPrint
            ' and BwPrint. It depends on a new CTrackSetting already holding those objects.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' The account password is copied as-is, with no change of form between the two
            ' versions.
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

                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' The color limit applies only when the target is monochrome and
                    ' BulkFunctionConvertTrueIsColor is False. When that option is True, a
                    ' monochrome target keeps the source values unchanged.
                    If (IsMonochrome) AndAlso (oAppOption.BulkFunctionConvertTrueIsColor = False) Then
                        ' Only the exact value "All" is narrowed to "BlackOnly". Any other value,
                        ' including Nothing, passes through unchanged, so a source value of
                        ' "BlackOnly" stays "BlackOnly". The comparison is a case-sensitive string
                        ' match.
                        If (source.FunctionLimit.EnableCopy2 = "All") Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "All") Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If (source.FunctionLimit.EnablePrintSend2 = "All") Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax sending are copied unchanged, because the monochrome rule does
                    ' not apply to them.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Convert to the counter information in the output device. </summary>
        ''' <param name="source">
        '''     Object of the counter information in the input device. </param>
        ''' <param name="dest">
        '''     Object of the counter information in the output device. </param>
        ''' <returns>
        '''     Object of the counter information in the output device. </returns>
        '''--------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter( _
             ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
           , ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter _
           ) As v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

            ' An existing dest passed ByRef is overwritten in place. When dest is Nothing, the
            ' caller's variable is set to the new object, which is also returned.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        '''--------------------------------------------------------------------
        ''' <summary>
        '''     Convert to the counter information in the output device. </summary>
        ''' <param name="source">
        '''     Object of the counter information in the input device. </param>
        ''' <param name="dest">
        '''     Object of the counter information in the output device. </param>
        ''' <returns>
        '''     Object of the counter information in the output device. </returns>
        '''--------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter( _
             ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
           , ByRef dest As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
           ) As v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

            ' This works the same way as ConvertTypeCounter, but copies the size code instead of
            ' the counter type.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
