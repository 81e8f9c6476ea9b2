' Copies the V50 weekly timer, lunch time and overtime settings into their V5211 counterparts,
' field by field, with no value translated. ConvertList builds a new destination collection.
' ConvertLunchTime and ConvertOverTime fill the caller's destination object, create one only when
' the ByRef argument is Nothing, and return it. The source objects and their OnTime and OffTime
' parts are dereferenced directly, so they must be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports Plugin2DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Plugin11DataObject = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V50tov5211.Admin


    Public Class CWeeklyTimer
        Public Shared Function ConvertList(ByVal sourceList As Plugin2DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' When sourceList is empty the bound is -1, the loop body never runs, and an empty
            ' collection is returned.
            For i = 0 To sourceList.Count - 1
                ' Each source entry gets its own new destination object. The With blocks below
                ' write into .OnTime and .OffTime in place, so this relies on a new
                ' CWeeklyTimerSetting already holding non-null OnTime and OffTime objects.
                Dim destItem As New Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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
                ' Entries are appended in source order, so source index i ends up at destination
                ' position i.
                destList.Add(destItem)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Plugin2DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a newly created instance is also stored in the caller's
            ' variable. An existing dest is updated in place, and any of its fields not copied
            ' below keep their values.
            If dest Is Nothing Then
                dest = New Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As Plugin2DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same ByRef pattern as ConvertLunchTime: allocate only when the caller passes
            ' Nothing, otherwise overwrite these three fields on the caller's object.
            If dest Is Nothing Then
                dest = New Plugin11DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, together with the flag that says whether it is in
                ' force.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class


End Namespace
