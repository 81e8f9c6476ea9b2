' Converts V3.4 weekly-timer data down to V30 by nesting the DataConvertV34 V34toV40 converter
' inside the DataConvertV40 V40toV30 one. This covers the whole timer, its setting collection, and
' its lunch-time and overtime parameters. The V4.0 value in between is passed straight on and not
' kept.
Imports SrcPermanent = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DstPermanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Namespace V34toV30.Admin
    ''' <summary>
    ''' V3.4 data reaches V30 through V4.0: this part's V34toV40 step, then the V40toV30 step.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The first step receives Nothing as its destination, so the V4.0 timer is whatever it
        ''' returns. The caller's dest is seen only by the V40toV30 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcPermanent.CWeeklyTimer, ByRef dest As DstPermanent.CWeeklyTimer) As DstPermanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcPermanent.Parameter.CWeeklyTimerSettingCollection) As DstPermanent.Parameter.CWeeklyTimerSettingCollection
            ' Both steps work on whole collections and take no destination list or index.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As SrcPermanent.Parameter.CLunchTime, ByRef dest As DstPermanent.Parameter.CLunchTime) As DstPermanent.Parameter.CLunchTime
            ' Lunch-time here and overtime below follow the same pattern, with the ByRef V30
            ' destination used only in the second step.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As SrcPermanent.Parameter.COverTime, ByRef dest As DstPermanent.Parameter.COverTime) As DstPermanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
    End Class
End Namespace
