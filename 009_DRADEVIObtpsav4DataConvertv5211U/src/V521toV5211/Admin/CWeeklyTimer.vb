' Copies weekly timer, lunch time and overtime settings from the V521 admin parameter objects into
' their V5211 counterparts, field by field. ConvertList builds a new collection of new settings.
' ConvertLunchTime and ConvertOverTime fill a destination the caller supplies, or create one when
' it is Nothing. They hand that object back both through the ByRef parameter and as the return
' value. The methods share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Namespace V521toV5211.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Each source entry produces one new CWeeklyTimerSetting, appended in source order, so a
        ''' source of 3 entries yields 3 settings at indexes 0 to 2 and an empty source yields an
        ''' empty collection. The nested OnTime and OffTime objects are written into as they stand
        ''' on the new setting and are never created here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection


            Dim i As Integer = 0
            Dim CloneList As New CWeeklyTimerSettingCollection


            For i = 0 To sourceList.Count - 1
                Dim Clone As New CWeeklyTimerSetting


                With Clone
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
                CloneList.Add(Clone)
            Next
            Return CloneList
        End Function

        ''' <summary>
        ''' A supplied dest keeps its own OnTime and OffTime objects and only has their fields
        ''' overwritten. When dest is Nothing, the new object is stored in the caller's variable as
        ''' well as returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Only the enable flag and the two password settings are carried over, and Password is
        ''' copied as is.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
