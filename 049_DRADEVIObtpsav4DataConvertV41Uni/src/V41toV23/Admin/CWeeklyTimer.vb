' Converts V4.1 weekly timer settings to V2.3 through a V30 intermediate. Each method first calls
' the v4 V41toV30 converter with a Nothing destination, then hands the V30 result to the matching
' v3 V30toV23 converter. ConvertItem, ConvertLunchTime and ConvertOverTime take a ByRef
' destination and create a new V23 object when it is Nothing, so the second hop never starts with
' a Nothing destination. ConvertList has no destination and returns the collection built by the
' V30toV23 step.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV230 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV323 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV23.Admin

    Public Class CWeeklyTimer

#Region "CWeeklyTimer"
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            'v4.1->v3.0
            Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            destV30 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            'v3.0->v2.3
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Just above, dest was set to a new V23 timer if it came in as Nothing. Because dest
            ' is ByRef, the caller's variable holds that object, while the method returns retSet,
            ' which is whatever the V30toV23 converter gives back.
            Dim retSet As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            'v3.0->v2.3
            retSet = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(destV30, dest)

            Return retSet

        End Function
#End Region

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                           As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destV30List As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Despite its name, destV20List holds the V23 collection type returned by the v3
            ' converter.
            Dim destV20List As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            destV30List = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            destV20List = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(destV30List)

            Return destV20List
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            destV30 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' Creating the V23 lunch-time object here means the V30toV23 step is given an existing
            ' destination. When the caller passed Nothing, its ByRef variable receives this new
            ' object.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            destV23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(destV30, dest)

            Return destV23
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                            As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            destV30 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Same pattern as ConvertLunchTime: a missing destination is created before the second
            ' hop, so the v3 converter receives an existing over-time object rather than Nothing.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            destV23 = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(destV30, dest)

            Return destV23
        End Function

    End Class

End Namespace
