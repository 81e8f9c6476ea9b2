' Converts weekly-timer settings from the V20 data objects to the V55 data objects by chaining
' three single-step converters: V20 to V23, V23 to V30, and V30 to V55. Each public method works
' the same way. The V20 object goes into the V23 converter, that result goes into the V30
' converter, and the V30 result goes into the V55 converter with the caller's destination. The
' methods are Shared and the class has no fields, so the V23 and V30 objects exist only during one
' call and nothing carries over between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Admin


Namespace V20toV55.Admin
    ''' <summary>
    ''' Each Shared function covers one part of the weekly timer: the whole item, its setting
    ''' collection, lunch time or overtime. Each calls the function of the same name in the
    ''' V20toV23, V23toV30 and V30toV55 weekly-timer converters.
    ''' </summary>
    Public Class CWeeklyTimer

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Receives the V30 form of the timer. It is the only intermediate object handed to the
            ' final V55 step.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Starts as Nothing and is passed as the destination of the V20-to-V23 step. Only that
            ' step's return value is kept, so the chain works whether the step fills this argument
            ' or builds its own object.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' First hop, V20 to V23. Assigning the return value back means the V23 object used
            ' next is exactly what the converter returned.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, backVersionObj)
            ' Empty destination for the V23-to-V30 hop. It is not read again after that call, so
            ' only the hop's return value carries forward.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' Second hop, V23 to V30. The result goes into currentVersionObj3, which is the input
            ' to the last step.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(backVersionObj, currentVersionObj2)
            ' Last hop. The caller's dest is passed on as received, so the V55 converter decides
            ' whether to fill it or build a new object, and its return value is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertItem(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List -> List convert                                                                    *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  src  - DataObject List before change                                              *
        '*     [OUT] dest - DataObject List created                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Unlike the single-object methods, no destination is passed at any stage. Each
            ' conversion's return value feeds the next. The nested V20-to-V23 call runs first, and
            ' its collection goes straight into the V23-to-V30 conversion without a named
            ' variable.
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            '2.3デリゲート呼び出し処理
            listV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            '3.1デリゲート呼び出し処理
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertList(listV30)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same three-hop chain as ConvertItem, applied to the lunch-time parameter: V20 to V23
            ' to V30 to V55.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Nothing here lets the V20-to-V23 lunch-time step create or fill the V23 object. The
            ' assignment below keeps whichever object it returns.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' First hop for lunch time. If source is Nothing, the outcome depends entirely on this
            ' V23 converter, because no check is made here.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, backVersionObj)
            ' Destination for the V23-to-V30 lunch-time hop. It is not read after the call.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Second hop. Its return value, not currentVersionObj2, is what reaches the V55 step.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(backVersionObj, currentVersionObj2)
            ' The caller's ByRef dest goes to the V55 lunch-time converter. The value returned to
            ' the caller is that converter's return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertLunchTime(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same order as lunch time. The only difference is the parameter
            ' type and the converter method name at each stage.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Initial Nothing destination for the V20-to-V23 overtime hop.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' First overtime hop. The return value replaces backVersionObj, so any object the
            ' converter creates is kept.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, backVersionObj)
            ' Destination for the V23-to-V30 overtime hop. It is not used after that call.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Second overtime hop, giving the V30 object passed to the final step.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(backVersionObj, currentVersionObj2)
            ' Final hop to V55. The caller's dest is forwarded and the result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertOverTime(currentVersionObj3, dest)

        End Function

    End Class
End Namespace
