' Converts weekly timer settings, their setting collections, lunch time and overtime from the V30
' model to V20 by chaining two converters. V30toV23 produces an intermediate V23 object, and
' V23toV20 fills the V20 one. The item methods differ from the list method: when the caller passes
' Nothing, they create the V20 destination themselves. Because dest is ByRef, the caller's
' variable then holds that new object. Nothing is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin

Namespace V30toV20.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <returns>Destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The first stage gets Nothing as its destination, so the intermediate V23 object is
            ' whatever it returns, and it is dropped after this call.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Guarantees the second stage a non-null V20 destination. Because dest is ByRef, a
            ' caller that passed Nothing ends up with this new object in its own variable as well
            ' as in the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <returns>Converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' No destination is supplied here, so unlike the item methods there is no Nothing
            ' check. The returned V20 collection comes entirely from the second stage.
            Dim objList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            objList = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(objList)

        End Function

        ''' <summary>
        ''' Convert lunch time.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same default-destination rule as ConvertItem: a Nothing dest is replaced by a new
            ' V20 CLunchTime before the second stage fills it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert overtime.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' As with lunch time, a Nothing dest becomes a new V20 COverTime, which the caller
            ' sees through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objSource, dest)

        End Function

    End Class
End Namespace
