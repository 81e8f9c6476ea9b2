' Converts V30 track records (CTrackInfo) into their V53 form, either into a new collection or by
' overwriting chosen entries of an existing V53 collection. CreateCollection and MoveCollection
' both pass every record to ConvertItem. ConvertItem rebuilds the track setting through
' ConvertTrackSetting and, when the source has one, the counter block through ConvertTypeCounter
' and ConvertSizeCounter. Every member is Shared and keeps no state; each converter fills the
' destination it is given or creates one when given Nothing. The V53 colour-mode function limits
' have no V30 field and are derived from the V30 print and send flags.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports OLD_Device_UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports NEW_Device_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports OLD_Device_Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports NEW_Device_Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports CONV_Common = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53.Common

Namespace V30toV53.UserAuth
Public Class CTrack
#Region " DataObjectトップ "


    '-------------------------------------------------------------------------------
    '　機能：変換後CollectionClassに旧Collectionの値を詰めるFunction
    '　引数：[IN]sourceList：変換元CollectionClass
    '　戻値：変換後CollectionClass
    '-------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As OLD_Device_UserAuth.CTrackInfoCollection) As NEW_Device_UserAuth.CTrackInfoCollection
        ' Items are converted in source order, each into a fresh destination object; a Nothing
        ' item makes ConvertItem return Nothing, and that Nothing is passed to Add as it is.
        Dim returnList As New NEW_Device_UserAuth.CTrackInfoCollection
        For Each oldList As OLD_Device_UserAuth.CTrackInfo In sourceList
            returnList.Add(ConvertItem(oldList, Nothing))
        Next
        Return returnList
    End Function

    '-------------------------------------------------------------------------------
    '　機能：引数listのEditFlag=Modify,Addのitemをcopyする。
    '　引数：[IN]sourceList：変換元CollectionClass
    '　　　：[OUT]destList：変換後CollectionClass
    '　　　：[IN]intStartIndex：from sourceList[intStartIndex=0]
    '　戻値：copied item count
    '-------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As OLD_Device_UserAuth.CTrackInfoCollection, _
        ByRef destList As NEW_Device_UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' Holds the indexes of destList entries, from intStartIndex on, that may be overwritten;
        ' it grows one slot at a time through ReDim Preserve and stays Nothing when no entry
        ' qualifies.
        Dim intIndexList As Integer() = Nothing
        Dim i As Integer
        Dim n As Integer
        n = 0
        Dim intCount As Integer = 0

        With destList ' NEW_Device_UserAuth.CTrackInfoCollection
            ' A start index at or past the end of destList skips all work, so 0 is returned.
            If intStartIndex < .Count Then
                ' search new data 
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Modified or Appended become targets;
                    ' Registered entries and any other flag are left as they are.
                    Select Case .Item(i).EditFlag
                        Case NEW_Device_Common.CEnumDefine.EEditFlag.Modified _
                            , NEW_Device_Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intIndexList(n)
                            intIndexList(n) = i
                            n = n + 1
                        Case Else
                    End Select
                Next

                If n > 0 Then ' If any changes are found then process
                    ' Source items fill the targets in order. Example: destList flags from the
                    ' start index are Modified at 1, Registered at 2 and Appended at 3, giving
                    ' targets {1, 3}. Source flags Registered, Modified and Registered then fill
                    ' positions 1 and 3, and the third item ends the loop.
                    For Each olditem As OLD_Device_UserAuth.CTrackInfo In sourceList
                        Select Case olditem.EditFlag
                            Case OLD_Device_Common.CEnumDefine.EEditFlag.Registered _
                                , OLD_Device_Common.CEnumDefine.EEditFlag.Modified _
                                , OLD_Device_Common.CEnumDefine.EEditFlag.Appended
                                ' The limit check sits inside the matching case, so source items
                                ' with other flags are passed over without using up a target slot.
                                If intCount >= n Then Exit For
                                ' ConvertItem writes into the target object itself, so its return
                                ' value, the same object, is not needed here.
                                ConvertItem(olditem, .Item(intIndexList(intCount)))
                                intCount = intCount + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' This is the smaller of the target count and the number of qualifying source items.
        Return intCount ' return the "changed item count".
    End Function

    '-------------------------------------------------------------------------------
    '　機能：変換後クラスに旧クラスの値を詰めるFunction
    '　引数：[IN]source：変換元クラス
    '　　　：[OUT]dest：変換後クラス
    '　戻値：変換後クラス
    '-------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As OLD_Device_UserAuth.CTrackInfo, _
                                      ByVal dest As NEW_Device_UserAuth.CTrackInfo) As NEW_Device_UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any given dest unchanged.
        If source Is Nothing Then
            Return Nothing
        End If
        ' When dest is given, that object is updated and returned, which is how MoveCollection
        ' overwrites collection entries in place.
        If dest Is Nothing Then
            dest = New NEW_Device_UserAuth.CTrackInfo
        End If

        Dim destPtr As NEW_Device_UserAuth.CTrackInfo
        destPtr = dest
        With destPtr
            ' TrackSetting is always replaced with a newly built object, so source.TrackSetting
            ' must not be Nothing, and nothing set earlier on the old setting object survives.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' Without a source counter block, dest keeps whatever TrackCounter it already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New NEW_Device_UserAuth.Parameter.CTrackCounter

                Dim destTrackCounter As NEW_Device_UserAuth.Parameter.CTrackCounter = .TrackCounter
                With destTrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i = 0
                    '（２）の処理
                    .TotalCounterList = New NEW_Device_UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    '（３）の処理
                    .CopyCounterList = New NEW_Device_UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    '（４）の処理
                    .PrintCounterList = New NEW_Device_UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    '（５）の処理
                    .ScanFaxCounterList = New NEW_Device_UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    '（６）の処理
                    .TotalSizeCounterList = New NEW_Device_UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            '函数范畴外处理
            .EditFlag = CONV_Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied as it is, after the edit flag.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    '-------------------------------------------------------------------------------
    '　機能：変換後クラスに旧クラスの値を詰めるFunction
    '　引数：[IN]source：変換元クラス
    '　　　：[OUT]dest：変換後クラス
    '　戻値：変換後クラス
    '-------------------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
                                               ByRef dest As NEW_Device_UserAuth.Parameter.CTrackSetting) As NEW_Device_UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so when it is Nothing the new object replaces the caller's variable as
        ' well as being returned.
        If dest Is Nothing Then
            dest = New NEW_Device_UserAuth.Parameter.CTrackSetting
        End If

        Dim destPtr As NEW_Device_UserAuth.Parameter.CTrackSetting
        destPtr = dest

        With destPtr
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' These blocks write into the sub-objects that dest already holds; none are created
            ' here.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With ' Same as destPtr.TotalPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With ' Same as destPtr.BwPrint

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With ' Same as destPtr.ColorPrint

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With ' Same as destPtr.ColorSend

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With ' Same as destPtr.BoxNumberLimit

            '新しい項目のみ、settingのカラーの情報により設定する。
            With .FunctionLimit
                ' Colour printing decides first: ColorPrint.IsPrint gives All, whatever BwPrint
                ' says; otherwise BwPrint.IsPrint gives BlackOnly; otherwise Off. For example,
                ' colour IsPrint False with black-and-white IsPrint True sets all three to
                ' BlackOnly.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax and scan follow ColorSend alone and never become Off: IsSend True gives All,
                ' and False gives BlackOnly.
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' Neither custom pattern has a V30 counterpart, so both are always disabled.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    '-------------------------------------------------------------------------------
    '　機能：変換後クラスに旧クラスの値を詰めるFunction
    '　引数：[IN]source：変換元クラス
    '　　　：[OUT]dest：変換後クラス
    '　戻値：変換後クラス
    '-------------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                              ByRef dest As NEW_Device_UserAuth.Parameter.CTypeCounter) As NEW_Device_UserAuth.Parameter.CTypeCounter
        ' Uses the same ByRef pattern as ConvertTrackSetting; source must not be Nothing because
        ' both fields are read without a check.
        If dest Is Nothing Then
            dest = New NEW_Device_UserAuth.Parameter.CTypeCounter
        End If

        Dim destPtr As NEW_Device_UserAuth.Parameter.CTypeCounter
        destPtr = dest
        With destPtr
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    '-------------------------------------------------------------------------------
    '　機能：変換後クラスに旧クラスの値を詰めるFunction
    '　引数：[IN]source：変換元クラス
    '　　　：[OUT]dest：変換後クラス
    '　戻値：変換後クラス
    '-------------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                              ByRef dest As NEW_Device_UserAuth.Parameter.CSizeCounter) As NEW_Device_UserAuth.Parameter.CSizeCounter
        ' Uses the same ByRef pattern as ConvertTypeCounter, copying the size code and count from
        ' a source that must not be Nothing.
        If dest Is Nothing Then
            dest = New NEW_Device_UserAuth.Parameter.CSizeCounter
        End If

        Dim destPtr As NEW_Device_UserAuth.Parameter.CSizeCounter
        destPtr = dest
        With destPtr
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function


#End Region
End Class
End Namespace
