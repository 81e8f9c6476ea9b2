' Converts V53 weekly timer settings, their setting list, and the lunch time and over time
' parameters to the ver.20 format. Each method converts V53 to ver.30 and then ver.30 to ver.23
' with the existing converters, and hands the ver.23 result to the V23toV20 converter. Before that
' last step, the item converters create the caller's dest when it is Nothing. This means the final
' converter always receives an object, and the caller gets it back through the ByRef argument.
Namespace V53toV20.Admin
    ''' <summary>
    ''' Holds only shared functions and keeps no state.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Convert 53 to 20"
        Public Shared Function ConvertItem( _
                                           ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            '---- convert ver.53 -> 30
            Dim sourceItem As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim src23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmp23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim src30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmp30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The ver.30 and ver.23 destinations start as Nothing, and each step's return value is
            ' what is passed on.
            tmp30 = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(sourceItem, src30)
            '---- convert ver.30 -> 23
            tmp23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmp30, src23)
            '---- convert ver.23 -> 20
            If dest Is Nothing Then
                ' Creating dest here ensures the final step writes into a real object, and the
                ' caller receives that object through the ByRef argument.
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmp23, dest)
        End Function
        ''' <summary>
        ''' Converts the whole setting list down the same chain; despite its name, tmp20 holds the
        ''' ver.23 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmp20 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            tmp20 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmp20)
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '---- convert ver.53 -> 30
            Dim sourceItem As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim src20 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmp20 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim src30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmp30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same chain as ConvertItem; src20 and tmp20 are ver.23 objects.
            tmp30 = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceItem, src30)

            '---- convert ver.30 -> 23
            tmp20 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmp30, src20)
            '---- convert ver.23 -> 20
            If dest Is Nothing Then
                ' As in ConvertItem, a Nothing dest is replaced by a new lunch time object before
                ' the last step, so the caller gets that object back.
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmp20, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            '---- convert ver.53 -> 30
            Dim sourceItem As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim src20 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmp20 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim src30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmp30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The over time parameter follows the lunch time pattern, converting through ver.30
            ' and then ver.23.
            tmp30 = DataConvertV612.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceItem, src30)

            '---- convert ver.30 -> 23
            tmp20 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmp30, src20)
            '---- convert ver.23 -> 20
            If dest Is Nothing Then
                ' A Nothing dest is created here, so the final ver.20 step has an object to fill
                ' and the caller receives it.
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmp20, dest)
        End Function

#End Region

    End Class
End Namespace
