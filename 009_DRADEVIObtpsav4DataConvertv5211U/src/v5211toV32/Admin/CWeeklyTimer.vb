' Converts the weekly timer, lunch time and overtime admin settings from the v5211 data objects to
' their v3.2 counterparts by copying each field across. ConvertList builds a fresh collection.
' ConvertLunchTime and ConvertOverTime fill a destination the caller supplies, or create one when
' it is Nothing, and return that same object either way. No value is translated, so the v3.2 types
' receive the v5211 values exactly as they stand.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV32

Namespace v5211toV32.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Timer Setting List
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each source entry produces one new destination entry at the same position, so order
            ' is preserved. An empty source gives an empty collection, and a Nothing source list
            ' fails on Count.
            Dim Index As Integer
            Dim objTimer As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim destinationList As New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For Index = 0 To sourceList.Count - 1
                ' A fresh setting is created for every entry, so no two list positions share a
                ' destination object. The nested With blocks write into OnTime and OffTime
                ' directly, so the v3.2 constructor must already create those sub-objects.
                objTimer = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With objTimer
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week

                    With .OnTime
                        ' GmtDirection is copied alongside hour and minute, so each time keeps its
                        ' v5211 meaning with no time-zone adjustment made here.
                        .Enable = sourceList(Index).OnTime.Enable
                        .GmtDirection = sourceList(Index).OnTime.GmtDirection
                        .Hour = sourceList(Index).OnTime.Hour
                        .Minute = sourceList(Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(Index).OffTime.Enable
                        .GmtDirection = sourceList(Index).OffTime.GmtDirection
                        .Hour = sourceList(Index).OffTime.Hour
                        .Minute = sourceList(Index).OffTime.Minute
                    End With
                End With

                destinationList.Add(objTimer)
            Next

            Return destinationList
        End Function

        ''' <summary>
        ''' Convert Lunch Time
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable. An existing object is updated in place, and any field not set below keeps
            ' its previous value.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Convert Over Time
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Uses the same fill-or-create pattern as ConvertLunchTime; the password and its
            ' enable flag are copied unchanged.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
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
