' Converts weekly timer settings, lunch time and overtime parameters from V51 to V23 in two
' stages, through a V30 intermediate built by the V51-to-V30 converter. Each single-item method
' works in the same order: build the V30 object, make sure a V23 destination exists, then let the
' V30-to-V23 converter fill it. The list method chains the two collection converters and does no
' destination handling.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v51toV23.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2V23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2V23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim R As v2V23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim T As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Nothing is passed as the first stage's destination, so T is a V30 intermediate that
            ' is separate from the caller's V23 object.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' Because dest is ByRef, an object created here is also handed back in the caller's
            ' variable, and the second stage always receives a destination that is not Nothing.
            If dest Is Nothing Then
                dest = New v2V23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            ' R is whatever the second stage returns; whether it is the same instance as dest is
            ' up to that converter.
            R = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(T, dest)

            Return R
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim R As v2V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim T As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list path takes no destination, and the collection returned by the V30-to-V23
            ' stage is the result.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(T)

            Return R
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2V23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim R As v2V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim T As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            T = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' As in ConvertItem, a Nothing dest is replaced before the second stage runs and is
            ' returned to the caller through the ByRef parameter.
            If dest Is Nothing Then
                dest = New v2V23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            R = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(T, dest)

            Return R
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2V23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2V23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim R As v2V23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim T As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            T = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            If dest Is Nothing Then
                dest = New v2V23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            R = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(T, dest)

            Return R
        End Function

    End Class

End Namespace
