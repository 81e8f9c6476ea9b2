' Converts administrator network and timer settings from V63 to V23 through an intermediate V30
' form. Each step is handed to the V63-to-V30 and V30-to-V23 converters that have the same class
' name. Item methods start the first stage with a Nothing V30 destination and pass the caller's
' dest to the second stage; list methods convert whole collections in two calls. The weekly-timer
' methods create a V23 dest when the caller passes Nothing, while the IP-filtering item method
' passes dest on unchanged.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V63toV23.Admin

    Public Class CIPFiltering

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' As elsewhere in this file, the variable names mention V62 and V23, although
            ' sourceV62 holds the V63 source and stlrV23 and destV23 hold V30 objects.
            Dim sourceV62 As DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            sourceV62 = source
            Dim stlrV23 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim destV23 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            stlrV23 = DataConvertV63.UnityToUnity.V63toV30.Admin.CIPFiltering.ConvertItem(sourceV62, destV23)
            ' Unlike the weekly-timer methods, no V23 object is created here, so a Nothing dest
            ' reaches the second-stage converter as Nothing.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(stlrV23, dest)
        End Function

        ''' <summary>
        ''' Converts the address-range parameter to V30 and then to V23, and returns only the
        ''' second-stage result.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim v30ltr As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            v30ltr = DataConvertV63.UnityToUnity.V63toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30ltr)
        End Function
    End Class

    Public Class CWeeklyTimer

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim sourceV62 As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            sourceV62 = source
            Dim stlrV23 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destV23 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            stlrV23 = DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertItem(sourceV62, destV23)
            ' Makes sure the second stage receives an existing V23 object to fill, so the caller's
            ' ByRef dest is set before that stage runs.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(stlrV23, dest)
        End Function

        ''' <summary>
        ''' The collection is converted whole to V30 and then to V23; no existing destination
        ''' collection is reused.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v30ltr As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            v30ltr = DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30ltr)
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceV62 As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            sourceV62 = source
            Dim stlrV23 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destV23 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch-time settings go through the V30 weekly-timer converter's own ConvertLunchTime
            ' rather than through ConvertItem.
            stlrV23 = DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceV62, destV23)
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(stlrV23, dest)
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceV62 As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
            sourceV62 = source
            Dim stlrV23 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destV23 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            stlrV23 = DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceV62, destV23)
            ' Uses the same create-before-second-stage rule as ConvertItem and ConvertLunchTime.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(stlrV23, dest)
        End Function


    End Class
End Namespace
