' Converts V512s track records, made of settings plus usage counters, into V54 objects, given a
' flag saying whether the target device is monochrome. CreateCollection converts every source
' entry into a new list. MoveCollection overwrites destination entries flagged Appended or
' Modified with edited source entries, in matching order. Both go through ConvertItem, which
' builds the setting with ConvertTrackSetting and copies each counter list with ConvertTypeCounter
' and ConvertSizeCounter. IsMonochrome only affects how the print and send permissions become
' FunctionLimit values in ConvertTrackSetting.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Common

Namespace V512stoV54.UserAuth
Public Class CTrack

    ''' <summary>
    ''' No entry is filtered, so the result has one element per source element in the same order,
    ''' each produced by ConvertItem because it is passed Nothing.
    ''' </summary>
    Public Shared Function CreateCollection( _
           ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfoCollection

        Dim destList As New DestUserAuth.CTrackInfoCollection
        Dim sourceElement As SrcUserAuth.CTrackInfo

        For Each sourceElement In sourceList
            destList.Add(ConvertItem(sourceElement, Nothing, IsMonochrome))
        Next

        Return destList

    End Function


    ''' <summary>
    ''' Two passes share intIndexes. The first lists destination positions from intStartIndex whose
    ''' flag is Appended or Modified, and the second hands them out in order to source entries
    ''' flagged Appended, Modified or Registered. Entries are changed in place; the list is neither
    ''' resized nor replaced. The result counts written entries: with three slots found and two
    ''' qualifying source entries it is 2, and the third slot keeps its old content.
    ''' </summary>
    Public Shared Function MoveCollection( _
           ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
           ByRef destList As DestUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer


        'Ǎ\Ȍ콽^nCfbNX
        Dim i As Integer
        'Ǎ\Ȍ콽gpϐ
        Dim intCount As Integer
        'Ǎ܂ICfbNXi[zǗp
        Dim intIndexes() As Integer = Nothing
        'Ǎ܂ICfbNXi[zlp
        Dim intIndexesCount As Integer

        'o̓f[^iV512sf[^j̊i[
        Dim sourceElement As SrcUserAuth.CTrackInfo
        'o͗pԍ
        Dim intDestIndex As Integer


        ' intCount ends the first pass as the number of slots found. intDestIndex is the cursor
        ' into intIndexes during the second pass and becomes the return value.
        intCount = 0
        intDestIndex = 0

        '̓f[^(V512sf[^z)̊i[p̃|C^̃Zbg
        With destList

            '͉ǂ܂ICfbNXw܂ŊOȂ
            If intStartIndex <= .Count - 1 Then

                '͉ǂ܂ICfbNXw܂ŌJԂ
                For i = intStartIndex To .Count - 1

                    ' Registered, Deleted and all other flags leave a destination entry untouched,
                    ' so only entries the V54 side marks as new or changed can be overwritten.
                    Select Case .Item(i).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified

                            'vf
                            ReDim Preserve intIndexes(intCount)

                            'ǂݏIς݃CfbNXL
                            intIndexes(intCount) = i

                            'JEgA
                            intCount += 1

                        Case DestCommon.CEnumDefine.EEditFlag.Registered, DestCommon.CEnumDefine.EEditFlag.Deleted
                            '֒sv

                        Case Else
                            '֒sv
                    End Select

                Next

                ' When no slot was found, the source list is never walked and 0 is returned; the
                ' same happens when intStartIndex is at or past the end of destList.
                If intCount > 0 Then
                    'XVIȏf[^݂

                    '̓f[^(V512sf[^(e[u)z)̊i[p̃|C^̃Zbg
                    For Each sourceElement In sourceList

                        '󂯓nꂽ^uSȃX^Bɂʃ\bhɐiށB
                        Select Case sourceElement.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
                                ' The nth Add, Modify or Obsolete source entry overwrites the nth
                                ' Add or Modify target found from intStartIndex. Both lists must
                                ' therefore hold their edited entries in the same order; the move
                                ' stops once the targets found are used. The list item is changed
                                ' in place, so the returned reference is not needed.
                                If intDestIndex >= intCount Then Exit For
                                ' IsMonochrome is passed through, so the overwritten entry's
                                ' permissions follow the same device rule as in CreateCollection.
                                ConvertItem(sourceElement, destList(intIndexes(intDestIndex)), IsMonochrome)
                                intDestIndex += 1
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered
                                '֒sv
                            Case SrcCommon.CEnumDefine.EEditFlag.Deleted
                                '֒sv
                            Case Else
                                '֒sv
                        End Select

                    Next
                End If
            End If
        End With

        Return intDestIndex

    End Function

    ''' <summary>
    ''' Ǘ
    ''' </summary>
    ''' <remarks>K₱̓AO[vCpŘAg邽߁DNCAh/VXe</remarks>
    Public Shared Function ConvertItem( _
           ByVal source As SrcUserAuth.CTrackInfo, _
           ByVal dest As DestUserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfo

        '͒l̃`FbN
        If source Is Nothing Then Return Nothing

        'o͐̏
        If dest Is Nothing Then
            ' A Nothing source returns Nothing before any object is created. Otherwise a missing
            ' dest is created here, and the object returned is the one filled, whether new or
            ' passed in.
            dest = New DestUserAuth.CTrackInfo

        End If

        ' TrackSetting is always replaced by a fresh object from ConvertTrackSetting, even when
        ' dest already has one, so no setting from the previous destination value survives.
        With dest

            'o͐ɒl
            .TrackSetting = _
               ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' Without a source TrackCounter, the destination's counter is left as it was. With
            ' one, a new counter object and new lists replace the old ones, so counts are never
            ' merged with earlier values.
            If Not source.TrackCounter Is Nothing Then

                .TrackCounter = New DestUserAuth.Parameter.CTrackCounter
                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim converterNum As Integer = 0

                    .TotalCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
                    ' The index loops run 0 To Count - 1, so an empty source list leaves an empty
                    ' collection, and each element is copied into a new counter object.
                    For converterNum = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                           ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(converterNum), Nothing))
                    Next

                    .CopyCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
                    For converterNum = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                           ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(converterNum), Nothing))
                    Next

                    .PrintCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
                    For converterNum = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                           ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(converterNum), Nothing))
                    Next

                    .ScanFaxCounterList = New DestUserAuth.Parameter.CTypeCounterCollection
                    For converterNum = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                           ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(converterNum), Nothing))
                    Next

                    .TotalSizeCounterList = New DestUserAuth.Parameter.CSizeCounterCollection
                    For converterNum = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                           ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(converterNum), Nothing))
                    Next

                End With

            End If

            ' The flag is mapped through CCommon.GetEditFlag because source and destination use
            ' separate EEditFlag enumerations; the counter-clear request is copied as is.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        '߂l
        Return dest

    End Function



    ''' <summary>
    ''' ByRef dest gets a new object when it is Nothing. The identity, password and limit fields are
    ''' copied, FunctionLimit is then derived from the print and send flags, and both custom
    ''' patterns are switched off.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcUserAuth.Parameter.CTrackSetting, _
           ByRef dest As DestUserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DestUserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DestUserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '---------------------------
            'uotyLv
            '---------------------------
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'uo͐FvCӁvLvCAONɑ΁AvCAOm̋K_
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

            'uoύXiXgvCtj
            With .BoxNumberLimit
                ' Both pairs of box-number limit fields are copied from the like-named source
                ' fields.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                '---------------------------------------------
                'bt_ibV511sDC
                'Rds00000010
                .LimitOn = source.BoxNumberLimit.LimitOn
                '---------------------------------------------
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'OpId̋@\Lvl
            With .FunctionLimit
                ' Rule for colour devices: ColorPrint and BwPrint both True, or only ColorPrint
                ' True, give All for copy, print and print-send; only BwPrint True gives
                ' BlackOnly; both False give Off. For example, ColorPrint False with BwPrint True
                ' gives BlackOnly for all three.
                If Not IsMonochrome Then
                    If (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True) Then
                        '1_A3_FS_FĂ
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                        'despl
                        '1_A3_FSĂA3_FĂȂ
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        'rF1_At̖ߌʂ̂
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan depend only on ColorSend.IsSend: True gives All and False
                    ' gives BlackOnly, the same in both device branches.
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print-send are All whatever the
                    ' source print flags say.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If

            End With

            'COsL[𖳌ɂ
            With .CopyCustomPattern
                ' Both custom patterns are set to False unconditionally, with nothing read from
                ' the source.
                .IsEnable = False
            End With

            'XLAIRsL[𖳌
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies type and count into dest, creating it when it is Nothing; ConvertItem always passes
    ''' Nothing, so each list element becomes a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
           ByVal source As SrcUserAuth.Parameter.CTypeCounter, _
           ByRef dest As DestUserAuth.Parameter.CTypeCounter) As DestUserAuth.Parameter.CTypeCounter

        'o͐̏
        If dest Is Nothing Then
            dest = New DestUserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Same pattern for size counters: SizeCode and Count are copied into a new or given object,
    ''' which is also returned.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
           ByVal source As SrcUserAuth.Parameter.CSizeCounter, _
           ByRef dest As DestUserAuth.Parameter.CSizeCounter) As DestUserAuth.Parameter.CSizeCounter

        'o͐̏
        If dest Is Nothing Then
            dest = New DestUserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
End Class
End Namespace
