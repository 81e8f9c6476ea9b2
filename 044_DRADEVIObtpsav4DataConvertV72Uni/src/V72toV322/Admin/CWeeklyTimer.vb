' Copies a V72 weekly timer administration setting into the V322 data object of the same shape.
' ConvertItem is the entry point. It copies the enable flag and the print permissions itself, and
' hands the schedule list, the lunch-time block and the overtime block to ConvertList,
' ConvertLunchTime and ConvertOverTime. The lunch-time and overtime helpers either fill an
' existing destination object in place or create one when given Nothing, and they return the
' object they filled so the caller can assign it back. Values are copied field by field, with no
' range checks or reformatting of hours, minutes or directions.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V72toV322.Admin

    Public Class CWeeklyTimer

        ' <summary>
        ' 週間タイマー機能設定
        ' </summary>
        ' <param name="source"></param>
        ' <param name="dest"></param>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing, the new object created here is
            ' also stored in the caller's variable as well as being returned.
            If dest Is Nothing Then dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces any schedule list dest already held with a new
                ' collection, so entries are never merged into an existing list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current nested object is passed in so it is reused and overwritten. When it
                ' is Nothing, the helper creates one and the result is assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is filled in place rather than created, so dest must already hold a
                ' Permission object or this throws.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same order. An
        ''' empty source gives an empty collection, and a Nothing source throws on Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim destList As New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim dest As New DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = sourceList(i).IsEnable
                dest.Week = sourceList(i).Week
                ' OnTime and OffTime are filled in place on the freshly constructed setting, so
                ' the setting must already hold both objects when it is created.
                With dest
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                destList.Add(dest)

            Next

            Return destList

        End Function
        ' <summary>
        ' 昼休み機能設定
        ' </summary>
        ' <param name="source"></param>
        ' <param name="dest"></param>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same reuse-or-create contract as ConvertItem: an existing LunchTime
            ' keeps its identity and only its fields are overwritten.
            If dest Is Nothing Then dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ' <summary>
        ' 残業時間機能設定
        ' </summary>
        ' <param name="source"></param>
        ' <param name="dest"></param>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The password is copied verbatim next to its enable flag, and nothing here ties the
            ' two values together.
            If dest Is Nothing Then dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
