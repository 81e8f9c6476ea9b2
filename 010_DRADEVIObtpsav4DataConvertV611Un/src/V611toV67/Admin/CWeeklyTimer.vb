' Converts a V611 weekly timer admin setting into its V67 counterpart by copying each field
' across. ConvertItem is the entry point: it fills an existing or new V67 object, hands the timer
' entry list to ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each of those helpers follows the same fill-or-create pattern on its own
' sub-object. Values are copied unchanged; only the object types differ between the two versions.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.Common

Namespace V611toV67.Admin
Public Class CWeeklyTimer
#Region "Convert"

    ''' <summary>
    ''' WeeklyTimer V61 to V67
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes a Nothing variable, the new object created here
        ' is also written back into that variable as well as being returned.
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches install a new collection and drop whatever list dest held before. An
            ' empty source gives an empty list, which is the same result ConvertList gives for
            ' zero entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the dest property ByRef lets ConvertLunchTime fill the lunch-time object
            ' dest already holds, or create one if it is Nothing; the returned object is then
            ' assigned back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced: the two print permissions are written into the object
            ' dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' WeeklyTimerSetting collection V61 to V67
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Cnt As Integer = 0
        Dim destList As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


        ' Entries are converted one by one in source order, each into a fresh V67 setting, so the
        ' result has the same count and order as the input.
        For Cnt = 0 To sourceList.Count - 1
            Dim TmpItem As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With TmpItem
                .IsEnable = sourceList(Cnt).IsEnable
                .Week = sourceList(Cnt).Week
                With .OnTime
                    .Enable = sourceList(Cnt).OnTime.Enable
                    .GmtDirection = sourceList(Cnt).OnTime.GmtDirection
                    .Hour = sourceList(Cnt).OnTime.Hour
                    .Minute = sourceList(Cnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(Cnt).OffTime.Enable
                    .GmtDirection = sourceList(Cnt).OffTime.GmtDirection
                    .Hour = sourceList(Cnt).OffTime.Hour
                    .Minute = sourceList(Cnt).OffTime.Minute
                End With
            End With

            destList.Add(TmpItem)
        Next Cnt

        Return destList
    End Function

    ''' <summary>
    ''' LunchTime V61 to V67
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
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
    ''' OverTime V61 to V67
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The overtime password is copied unchanged along with its enable flags.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

 
End Class
End Namespace
