' Converts the administrator weekly timer list, lunch time and overtime settings from the V401
' data objects into their V5211 counterparts by copying each field. ConvertList builds a fresh
' collection. ConvertLunchTime and ConvertOverTime fill a destination supplied by the caller, or
' create one when it is Nothing. The methods share no state and can be called in any order, since
' each reads only its own source argument.
Namespace V401tov5211.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Produces a new collection with one V5211 setting per source entry, in the same order. An
        ''' empty source gives an empty collection, and a Nothing source fails as soon as Count is
        ''' read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iIdx As Integer = 0

            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destWeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For iIdx = 0 To sourceList.Count - 1
                destWeeklyTimer = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destWeeklyTimer
                    .IsEnable = sourceList(iIdx).IsEnable
                    .Week = sourceList(iIdx).Week
                    ' The on and off times are written into the time objects the new setting
                    ' already exposes rather than replaced, so these lines rely on the constructor
                    ' having created them.
                    With .OnTime
                        .Enable = sourceList(iIdx).OnTime.Enable
                        .GmtDirection = sourceList(iIdx).OnTime.GmtDirection
                        .Hour = sourceList(iIdx).OnTime.Hour
                        .Minute = sourceList(iIdx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iIdx).OffTime.Enable
                        .GmtDirection = sourceList(iIdx).OffTime.GmtDirection
                        .Hour = sourceList(iIdx).OffTime.Hour
                        .Minute = sourceList(iIdx).OffTime.Minute
                    End With
                End With
                ConvertList.Add(destWeeklyTimer)
            Next
            Return ConvertList
        End Function

        ''' <summary>
        ''' When dest is Nothing a new object is created, and because dest is ByRef the caller's
        ''' variable points to it as well as the return value. A non-null dest is overwritten in
        ''' place, and any of its fields not assigned here keep their values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Follows the same ByRef fill-or-create rule as ConvertLunchTime, copying the enable flag
        ''' and both password settings unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
