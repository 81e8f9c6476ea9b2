Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3


Namespace V20toV74.Admin
    ''' <summary>
    ''' Chains the V20 to V23, V23 to V30 and V30 to V74 converters. Each step accepts only the
    ''' previous version's types, so the order cannot change.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Copy Item (V2 --> V4)
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 08/06/2009</para>>
        ''' </remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The inner steps get Nothing as destination, so each builds a new intermediate
            ' object. Only the final step receives the caller's dest.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertItem( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, CType(Nothing, psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer)), CType(Nothing, psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer)), dest)
        End Function

        ''' <summary>
        ''' Copy Collection list (V2 --> V4)
        ''' </summary>
        ''' <param name="source">
        ''' In: Original Collection 
        ''' </param>
        ''' <returns>
        ''' New converted Collection
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 08/06/2009</para>>
        ''' </remarks>
        Public Shared Overloads Function ConvertList(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            ' Lists take no destination, so each step creates its own collection from the one
            ' before.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertList( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' Copy Item (V2 --> V4)
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 15/06/2009</para>>
        ''' </remarks>
        Public Shared Shadows Function ConvertLunchTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                        ByRef dest As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same chain as ConvertItem, for lunch time. Only the V74 step writes into dest.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertLunchTime( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, CType(Nothing, psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime)), CType(Nothing, psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime)), dest)

        End Function

        ''' <summary>
        ''' Copy Item (V2 --> V4)
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 15/06/2009</para>>
        ''' </remarks>
        Public Shared Shadows Function ConvertOverTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                       ByRef dest As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same chain, for overtime. Whatever an inner step returns, including Nothing, is
            ' passed straight into the next step.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertOverTime( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, CType(Nothing, psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime)), CType(Nothing, psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime)), dest)


        End Function

    End Class
End Namespace
