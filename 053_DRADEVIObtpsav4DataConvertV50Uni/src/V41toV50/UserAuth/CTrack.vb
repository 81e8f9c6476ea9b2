' Converts track records held in V41 device objects into the matching V50 objects.
' CreateCollection builds a new V50 list. MoveCollection instead writes into existing V50 entries,
' pairing them with V41 entries by order. Both paths go through ConvertItem, which uses
' ConvertTrackSetting for the settings and ConvertTypeCounter and ConvertSizeCounter to rebuild
' each counter list. Edit flags are translated through CCommon.GetEditFlag, so each V50 item
' carries its source's edit state.
Imports System.Collections.Generic
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V50Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V41Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V41toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V41toV50.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Converts every source entry into a freshly created V50 item and adds it in the same
        ''' order, so the indexes of both lists line up. sourceList must not be Nothing, because For
        ''' Each needs an instance. A Nothing entry makes ConvertItem return Nothing, and that
        ''' Nothing is what gets added.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V41Device.CTrackInfoCollection) As V50Device.CTrackInfoCollection
            Dim sourceItem As V41Device.CTrackInfo
            Dim destItem As V50Device.CTrackInfo
            Dim destList As New V50Device.CTrackInfoCollection

            For Each sourceItem In sourceList
                destItem = ConvertItem(sourceItem, Nothing)
                destList.Add(destItem)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Works in two passes and returns the number of destination items overwritten. Pass one
        ''' collects, from intStartIndex on, the indexes of destList items flagged Appended or
        ''' Modified. Pass two walks sourceList and lets each Appended, Modified or Deleted item
        ''' overwrite the next collected item in place. Example with start 0: dest flags [none,
        ''' Appended, Modified] collect {1, 2}. Source flags [Modified, none, Deleted, Appended]
        ''' then send source 0 to dest 1 and source 2 to dest 2, and the loop stops with a return of
        ''' 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V41Device.CTrackInfoCollection _
                                        , ByRef destList As V50Device.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer) As Integer
            Dim iIndex As Integer
            Dim iIndexAdd As Integer
            Dim iIndexArray As Integer() = Nothing
            Dim iAddCount As Integer
            Dim sourceItem As V41Device.CTrackInfo

            '------------------------------------------------------------
            'parameter check
            'No need.


            '------------------------------------------------------------
            'make add and update list index
            iAddCount = 0
            ' iIndexAdd is both the cursor into iIndexArray and the final return value, so it must
            ' only advance after a successful overwrite.
            iIndexAdd = 0
            With destList
                ' Nothing is scanned when intStartIndex is beyond the last index, so the
                ' function then returns 0 and leaves destList unchanged.
                If intStartIndex <= .Count - 1 Then
                    For iIndex = intStartIndex To .Count - 1
                        Select Case destList(iIndex).EditFlag
                            Case V50Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one slot per match, so its length always
                                ' equals iAddCount. It stays Nothing when nothing matches, which
                                ' is why pass two is guarded by iAddCount > 0.
                                ReDim Preserve iIndexArray(iAddCount)
                                iIndexArray(iAddCount) = iIndex
                                iAddCount += 1
                            Case V50Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve iIndexArray(iAddCount)
                                iIndexArray(iAddCount) = iIndex
                                iAddCount += 1
                            Case Else
                                '--- nothing ---
                        End Select
                    Next
                    '------------------------------------------------------------
                    '変更キャッシュリストのコピー
                    If iAddCount > 0 Then
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' A Deleted source item also takes a destination slot, even though
                                ' pass one only counted Appended and Modified destination items.
                                ' Pairing depends purely on order within each filtered sequence.
                                Case V41Common.CEnumDefine.EEditFlag.Appended _
                                , V41Common.CEnumDefine.EEditFlag.Modified _
                                , V41Common.CEnumDefine.EEditFlag.Deleted
                                    '変換
                                    If iIndexAdd >= iAddCount Then Exit For
                                    ' The existing object is passed as dest, so ConvertItem fills
                                    ' that same instance and the returned reference can be
                                    ' ignored. The object is replaced in neither destList nor its
                                    ' slot.
                                    ConvertItem(sourceItem, destList(iIndexArray(iIndexAdd)))
                                    iIndexAdd += 1
                                Case Else
                                    '--- nothing ---
                            End Select
                        Next
                    End If
                End If
            End With

            '------------------------------------------------------------
            'return value
            Return iIndexAdd
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it when Nothing,
        ''' and returns it. TrackSetting and the counter lists are always replaced with new objects
        ''' rather than merged. That means a dest passed in from MoveCollection loses its previous
        ''' settings and counter contents.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V41Device.CTrackInfo _
                                        , ByVal dest As V50Device.CTrackInfo) As V50Device.CTrackInfo
            Dim iIndex As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New V50Device.CTrackInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any
                ' setting instance already on dest is discarded.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)


                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                ' For a new dest, that is whatever the V50 constructor set.
                If source.TrackCounter Is Nothing Then
                    'Nothing
                Else
                    .TrackCounter = New V50Device.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        iIndex = 0
                        ' Each counter list is rebuilt from scratch in source order. That requires
                        ' every source list on TrackCounter to be non-Nothing, since Count is read
                        ' directly.
                        .TotalCounterList = New V50Device.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iIndex), Nothing))
                        Next

                        .CopyCounterList = New V50Device.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iIndex), Nothing))
                        Next

                        .PrintCounterList = New V50Device.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New V50Device.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New V50Device.Parameter.CSizeCounterCollection
                        For iIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iIndex), Nothing))
                        Next
                    End With
                End If
                ' The V41 and V50 edit flags are separate enum types, so the value goes through
                ' CCommon.GetEditFlag instead of a direct cast. MoveCollection's selection depends
                ' on these flags.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, that variable receives the
        ''' new object as well as the return value. The nested parts of the source, and the nested
        ''' parts of dest such as TotalPrint, BwPrint and FunctionLimit, are written through without
        ''' being created here. They must already exist, whether from the source data or from the
        ''' V50 constructor.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V41Device.Parameter.CTrackSetting _
                                                  , ByRef dest As V50Device.Parameter.CTrackSetting) As V50Device.Parameter.CTrackSetting
            '------------------------------------------------------------
            '必須であるオブジェクトが生成されていない場合
            If dest Is Nothing Then
                dest = New V50Device.Parameter.CTrackSetting
            End If

            '------------------------------------------------------------
            'プロパティのコピー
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

                ' The V41 model only has per-colour print switches, so they are folded into the
                ' V50 text modes. Colour allowed gives "All" whatever the black-and-white switch
                ' says. Only black-and-white gives "BlackOnly", and neither gives "Off". For
                ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy,
                ' print-send and print to "BlackOnly".
                With .FunctionLimit
                    'Print, Copy
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'Fax, Scan
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        ' Fax and scan are never set to "Off" here. Without colour send, they fall
                        ' back to "BlackOnly", because V41 has no switch that disables sending
                        ' altogether.
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                With .CopyCustomPattern
                    ' Custom patterns have no V41 counterpart, so both are always disabled
                    ' regardless of the source.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            '------------------------------------------------------------
            'return value
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count unchanged. As with ConvertTrackSetting, a Nothing dest
        ''' is created and written back to the caller's variable. ConvertItem always passes Nothing,
        ''' so each list entry gets its own new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V41Device.Parameter.CTypeCounter _
                                                , ByRef dest As V50Device.Parameter.CTypeCounter) As V50Device.Parameter.CTypeCounter
            '------------------------------------------------------------
            '必須であるオブジェクトが生成されていない場合
            If dest Is Nothing Then
                dest = New V50Device.Parameter.CTypeCounter
            End If

            '------------------------------------------------------------
            'プロパティのコピー
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            '------------------------------------------------------------
            'return value
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged. A Nothing dest is created here and handed back
        ''' through both the ByRef parameter and the return value, which ConvertItem adds to
        ''' TotalSizeCounterList.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V41Device.Parameter.CSizeCounter _
                                                , ByRef dest As V50Device.Parameter.CSizeCounter) As V50Device.Parameter.CSizeCounter
            '------------------------------------------------------------
            '必須であるオブジェクトが生成されていない場合
            If dest Is Nothing Then
                dest = New V50Device.Parameter.CSizeCounter
            End If

            '------------------------------------------------------------
            'プロパティのコピー
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            '------------------------------------------------------------
            'return value
            Return dest
        End Function
    End Class
End Namespace
