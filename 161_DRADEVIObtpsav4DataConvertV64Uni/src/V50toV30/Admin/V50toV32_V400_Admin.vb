' Maps V50 administrator settings to their V30 counterparts by copying fields one by one. It
' covers IP filtering admission and rejection address ranges, and the weekly timer with its daily
' on and off times, lunch break, continuous-operation time and print permissions. Each ConvertItem
' creates its destination when given Nothing and otherwise fills the object passed in. It then
' calls the ConvertList and sub-object helpers of the same class for the nested parts. IP
' filtering lists are appended to, while the weekly timer list is replaced, which matters when a
' destination object is reused.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V50toV30.Admin
#Region "Network"

    ''' <summary>
    ''' IP フィルタリング設定I/Fの値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IP フィルタリング設定I/Fへの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                                       ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            '変換先オブジェクトの作成
            If (dest Is Nothing) Then
                ' dest is ByRef, so when it is Nothing the caller's variable also receives the
                ' newly created object.
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If

            ' Admission and Rejection are used directly on dest, so they and their
            ' AddressRangeList collections must already exist on the V30 object.
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, never replacing existing entries: a dest that already
                    ' holds 2 admission ranges and a source with 3 ends with 5. An empty source
                    ' list gives a loop of 0 To -1, so the body never runs.
                    For index = 0 To source.Admission.AddressRangeList.Count() - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The same appending rule applies to rejection ranges. Each range's Index is
                    ' copied as it is, not renumbered from the list position.
                    For index = 0 To source.Rejection.AddressRangeList.Count() - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V30 range on every call, copying Index and both addresses unchanged. The
        ''' V30 list therefore holds objects separate from the V50 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class

#End Region

#Region "Permanent"

    ''' <summary>
    ''' 週間タイマー設定機能のT値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            '変換先オブジェクトの作成
            If (dest Is Nothing) Then
                ' Same creation rule as the IP filtering conversion: a Nothing dest is replaced
                ' through ByRef.
                dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                ' The lunch time and over time conversions below receive dest's existing
                ' sub-objects. They are filled in place when present or created when Nothing, and
                ' the returned object is assigned back.
                .IsEnable = source.IsEnable

                ' Both branches replace any list dest already had. An empty source just gets a
                ' fresh empty V30 collection instead of going through ConvertList.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '昼休み時間
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '連続運転時間
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied into Permission, and the V30 Permission
                ' object must already exist on dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Always returns a new collection, leaving the source untouched.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            Dim destList As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim weeklyTimerSettingDest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Entries are visited in order, so the V30 list keeps the position and count of the
            ' V50 list. Every entry gets a new V30 setting object.
            For index = 0 To sourceList.Count() - 1
                weeklyTimerSettingDest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With weeklyTimerSettingDest
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' On時間
                    With .OnTime
                        ' OnTime and OffTime are copied field by field (Enable, GmtDirection, Hour
                        ' and Minute) with no range checks or time-zone adjustment. The new
                        ' setting's OnTime and OffTime objects must exist after construction.
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute

                    End With
                    ' Off時間
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With


                End With
                ' Added only after every field is set, so the list never holds a partly filled
                ' entry.
                destList.Add(weeklyTimerSettingDest)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Converts the single lunch break using the same four time fields as the weekly timer
        ''' entries, plus the overall IsEnable flag.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            '変換先オブジェクトの作成
            If (dest Is Nothing) Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            ' Filling an existing dest overwrites its fields, so values from a reused object do
            ' not survive.
            With dest
                .IsEnable = source.IsEnable
                ' On時間
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute

                End With
                ' Off時間
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts the continuous-operation setting, which has three flat fields and no nested
        ''' time objects.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
                                       ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            '変換先オブジェクトの作成
            If (dest Is Nothing) Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as it is, next to its enable flag; no check ties it to
                ' IsPasswordEnable.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

#End Region

End Namespace
