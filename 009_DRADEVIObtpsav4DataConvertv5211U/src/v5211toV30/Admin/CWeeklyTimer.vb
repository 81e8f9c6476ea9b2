Imports DRADEVIO.bt.psa.v3.DataObjectV30
Namespace v5211toV30.Admin

    ''' <summary>
    ''' The "CWeeklyTimer" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="sourceList">It is specified list of "source.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting" objet as conversion source.</param>
        ''' <returns>The list of "dest.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting" objet.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' A new collection is always built, with one item per source entry in the same order.
            ' An empty source gives an empty collection, and a source of Nothing throws.
            Dim index As Integer = 0
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For index = 0 To sourceList.Count - 1
                item = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    With .OnTime
                        ' Enable, GmtDirection, Hour and Minute pass through with no range check.
                        ' A value the older model cannot hold is not caught here.
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                destList.Add(item)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="source">It is specified the "CLunchTime" objet as conversion source.</param>
        ''' <returns>The CLunchTime" objet.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' An existing dest is updated in place, and only the fields set below change. Any
            ' other field it already holds is kept.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="source">It is specified the "COverTime" objet as conversion source.</param>
        ''' <returns>The COverTime" objet.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Like ConvertLunchTime, this fills a given dest or creates one. The password is
            ' copied as is, together with its enable flag, so the two stay paired.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
