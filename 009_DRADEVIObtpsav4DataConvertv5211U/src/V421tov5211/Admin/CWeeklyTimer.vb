' Turns a V421 weekly-timer collection into a new V5211 collection, one new setting per source
' entry in the same order, copying the enable flag, weekday, and the on and off times.
Namespace V421tov5211.Admin
Public Class CWeeklyTimer

    ''' <summary>   Convert object list. </summary>
    '''
    ''' <remarks>   </remarks>
    '''
    ''' <param name="sourceList">   List of sources. </param>
    '''
    ''' <returns>   A CWeeklyTimerSettingCollection. </returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim result As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' An empty source gives an empty collection, because the loop runs from 0 to Count - 1,
        ' that is 0 to -1; a Nothing source raises an exception when Count is read.
        For i = 0 To sourceList.Count - 1
            Dim dest As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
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
            ' Each entry is a freshly created object, so the result holds no setting objects taken
            ' from the source.
            result.Add(dest)
        Next i
        Return result
    End Function
End Class
End Namespace
