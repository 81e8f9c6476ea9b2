' Converts V50 administrator IP filtering and weekly timer settings down to the V20 data model by
' chaining existing step converters: V50 to V30, V30 to V23, then V23 to V20. Each intermediate
' step receives Nothing as its target, so the V30 and V23 objects are new temporaries and only the
' final step touches the caller's dest. The weekly timer, lunch time and overtime converters
' create dest themselves before the last step, while the IP filtering item converter hands dest
' straight on. The list converters chain the three list steps and supply no target at any stage.
Namespace V50toV20.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Calls run innermost first, V50 to V30 and then V30 to V23, and only the final V23 to V20
        ''' step receives the caller's dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                         As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                  DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Returns whatever collection the V23 to V20 list step builds from the two intermediate
        ''' results; no target collection is supplied at any stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                    DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                    DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function


    End Class

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Holds the V23 intermediate so that dest can be prepared between the chained steps
            ' and the final one.
            Dim tmpDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                      DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            ' Creating dest here means the final step always receives an object, and because dest
            ' is ByRef, a caller's Nothing variable ends up pointing at it.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpDest, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function

        ''' <summary>
        ''' Uses the same three-step chain as ConvertItem, applied to the lunch time part of the
        ''' weekly timer, with dest created before the final step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim tmpDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                      DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpDest, dest)

        End Function

        ''' <summary>
        ''' Uses the same three-step chain for the overtime part, again creating dest before the
        ''' final step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                   As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim tmpDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                      DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpDest, dest)

        End Function

    End Class

End Namespace
