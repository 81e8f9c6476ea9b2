' Copies weekly timer schedules, lunch-time windows and overtime settings field by field from one
' settings object into another of the same type. ConvertList builds a fresh collection from a
' source collection. ConvertLunchTime and ConvertOverTime fill a destination the caller supplies,
' and create one when the caller passes Nothing. The three routines share no state and can be
' called in any order; each reads only its source argument and writes only its own destination.
Namespace V52toV511s.Admin
    ''' <summary>
    ''' クラス名:CWeeklyTimer
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns a new collection with one new setting per source entry, kept in source order. An
        ''' empty source yields an empty collection. sourceList must not be Nothing, because its
        ''' Count is read before anything else. Adding or removing entries in the result does not
        ''' change the source collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim nCount As Integer = 0
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The bound is Count - 1, so a three-entry source runs nCount through 0, 1 and 2; with
            ' zero entries the loop body never runs.
            For nCount = 0 To sourceList.Count - 1
                Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(nCount).IsEnable
                    .Week = sourceList.Item(nCount).Week
                    ' The on and off times are written into the sub-objects of the new setting,
                    ' one field at a time rather than by assigning whole objects.
                    With .OnTime
                        .Enable = sourceList.Item(nCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(nCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(nCount).OnTime.Hour
                        .Minute = sourceList.Item(nCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(nCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(nCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(nCount).OffTime.Hour
                        .Minute = sourceList.Item(nCount).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object, and the caller's
        ''' variable receives it too. A dest that is not Nothing is overwritten in place, so any
        ''' fields not listed here keep their prior values. The same object is returned, and source
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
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
        ''' Follows the same pattern as ConvertLunchTime: it fills or creates dest through the ByRef
        ''' argument, and copies only the enable flag, the password and the password-enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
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
