' Copies a V421 lunch-time setting field by field into a V5211 one, reusing the caller's
' destination object when one is given and creating it otherwise. The on time and the off time are
' each copied as enable flag, GMT direction, hour and minute.
Namespace V421tov5211.Admin
Partial Public Class CWeeklyTimer

    ''' <summary>   Convertitem. </summary>
    '''
    ''' <remarks>   </remarks>
    '''
    ''' <param name="source">           Source for the. </param>
    ''' <param name="dest">             [in,out] Destination for the. </param>
    '''
    ''' <returns>   A CLunchTime. </returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Because dest is ByRef, a newly created object is also written back to the caller's
        ' variable, and that same object is returned; source must not be Nothing, since every
        ' field is read from it.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
End Class
End Namespace
