Namespace V421tov5211.Admin
Partial Public Class CWeeklyTimer

    ''' <summary>   Convertitem. </summary>
    '''
    ''' <remarks>   </remarks>
    '''
    ''' <param name="source">           Source for the. </param>
    ''' <param name="dest">             [in,out] Destination for the. </param>
    '''
    ''' <returns>   A COverTime. </returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

        ' As with lunch time, a Nothing dest is replaced by a new object that also reaches the
        ' caller through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as stored, together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
