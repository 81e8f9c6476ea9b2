Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine


Namespace V52toV322.Admin

''' --------------------------------------------------------------------------------
''' <summary>
'''     Convert WeeklyTimer Data From V52 To V322</summary>
''' --------------------------------------------------------------------------------
''' <remarks>
''' </remarks>
''' <history>
'''     get value all properties
'''     (VN add 2017/12/??)
''' </history>
''' --------------------------------------------------------------------------------
Public Class CWeeklyTimer

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert Weekly Timer Collection From V52 To V322</summary>
    ''' <param name="sourceList">[In]Source Data</param>
    ''' <returns>New Destination Data</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) _
    As CWeeklyTimerSettingCollection

        ' Builds a fresh collection with one new setting per source entry, kept in source order,
        ' so the result shares no setting objects with the input. An empty source gives an empty
        ' collection.
        Dim i As Integer = 0
        Dim oWeeklyTimerCollection As New CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1 Step 1
            Dim oWeeklyTimerSetting As New CWeeklyTimerSetting
            With oWeeklyTimerSetting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' The on and off times are copied field by field, including GmtDirection, with no
                ' range check on Hour or Minute.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With ' .OnTime
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With ' .OffTime

            End With 'WeeklyTimer
            oWeeklyTimerCollection.Add(oWeeklyTimerSetting)
        Next

        Return oWeeklyTimerCollection

    End Function ' END Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert Lunch Time From V52 To V3xx</summary>
    ''' <param name="source">[In]Source Data</param>
    ''' <param name="dest"   >[In]Dest Data</param>
    ''' <returns>New Destination Data</returns>  
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, _
                                        ByRef dest As CLunchTime) As CLunchTime

        ' When the caller passes Nothing, a new object is created, and because dest is ByRef the
        ' caller's variable receives it too.
        If dest Is Nothing Then
            dest = New CLunchTime()
        End If

        ' An existing dest is filled in place. Only the fields below are overwritten, and the
        ' returned object is the same instance as dest.
        With dest

            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With ' .OnTime

            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With ' .OffTime

        End With 'LunchTime

        Return dest

    End Function ' END Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As CLunchTime) As CLunchTime

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert Over Time From V52 To V3xx</summary>
    ''' <param name="source">[In]Source Data</param>
    ''' <param name="dest"   >[In]Dest Data</param>
    ''' <returns>New Destination Data</returns>  
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As COverTime, _
                                        ByRef dest As COverTime) As COverTime

        ' Same ByRef rule as ConvertLunchTime: a Nothing dest is replaced by a new object that the
        ' caller also sees.
        If dest Is Nothing Then
            dest = New COverTime()
        End If

        With dest

            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied together and unchanged, so the two
            ' always match the source.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With 'OverTime

        Return dest

    End Function ' END Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As COverTime) As COverTime


End Class
End Namespace
