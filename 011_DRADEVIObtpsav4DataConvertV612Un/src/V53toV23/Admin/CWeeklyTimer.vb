' Converts V53 weekly timer settings, their setting collections, and the lunch-time and overtime
' parameters to V23 by way of V30. Each single-object method first converts source into a new V30
' object. It then makes sure dest exists, and lets the V30-to-V23 converter fill it and supply the
' return value. The list conversion has no destination and returns the collection built by the
' second converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' chuyen du lieu tu Wwewly Timer sang Wwewly Timer khac
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim s As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' Passing Nothing means the V30 object comes from that converter, not from the caller.
            Dim v30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(s, Nothing)
            ' When the caller passes Nothing, a new V23 timer is created here. Because dest is
            ' ByRef, the caller's variable refers to that new timer even before the final step
            ' runs. For example, a caller holding Nothing gets back a dest that is not Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, dest)
        End Function

        ''' <summary>
        ''' Chuyen mot danh sach cac gia tri weekly timer ve dang la collecton
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection conversion creates no destination; both hops build their own results.
            Dim list30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(list30)
        End Function

        ''' <summary>
        ''' Chuyen lunch time sang time khac
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim s As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim v30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(s, Nothing)
            ' Applies the same Nothing guard as ConvertItem, here for the lunch-time parameter.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, dest)
        End Function

        ''' <summary>
        ''' Converts overtime parameters the same way as ConvertLunchTime, including creating dest
        ''' when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim s As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim v30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(s, Nothing)
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, dest)
        End Function

    End Class
End Namespace
