' Copies administrator timer settings from the V345 data objects into their V5211 counterparts,
' field by field, with no values changed. The weekly timer list is rebuilt as a new collection.
' The lunch-time and overtime converters fill a destination the caller supplies, or create one
' when none is given. Each method is shared and keeps no state, so the calls can come in any
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V345tov5211.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Builds a new collection holding one new setting per source entry, in the same order. An
        ''' empty source gives an empty collection, and a null source fails when Count is read.
        ''' </summary>
        Public Shared Function ConvertList(
            ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For ii As Integer = 0 To sourceList.Count - 1
                ' A fresh destination object is made for every entry, so the V5211 collection
                ' shares no setting objects with the source list.
                Dim item As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(ii).IsEnable
                    .Week = sourceList.Item(ii).Week
                    ' Writes into the OnTime object that the new setting already holds, rather
                    ' than assigning a new one, so that member must exist once the setting is
                    ' constructed. OffTime below relies on the same.
                    With .OnTime
                        .Enable = sourceList.Item(ii).OnTime.Enable
                        .GmtDirection = sourceList.Item(ii).OnTime.GmtDirection
                        .Hour = sourceList.Item(ii).OnTime.Hour
                        .Minute = sourceList.Item(ii).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(ii).OffTime.Enable
                        .GmtDirection = sourceList.Item(ii).OffTime.GmtDirection
                        .Hour = sourceList.Item(ii).OffTime.Hour
                        .Minute = sourceList.Item(ii).OffTime.Minute
                    End With
                End With
                destList.Add(item)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Because dest is ByRef, a destination created here also replaces the caller's Nothing
        ''' variable, and the returned reference is that same object. An existing dest is updated in
        ''' place, so any of its members not copied here keep their values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime,
            ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Follows the same fill-or-create pattern as ConvertLunchTime, copying the overtime enable
        ''' flag, the password and the password flag as they are stored.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime,
            ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            ) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.COverTime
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
