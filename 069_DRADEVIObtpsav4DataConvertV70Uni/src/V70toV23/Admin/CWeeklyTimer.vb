' Converts V70 weekly timer settings, timer setting lists, lunch times and overtimes to V23 by
' routing each one through a V30 form. Each item method first builds a fresh V30 object with the
' V70-to-V30 converter. It then makes sure dest exists before passing both to the V30-to-V23
' converter, so the final stage always writes into an object. Because dest is ByRef, a caller who
' passes a Nothing variable gets it set to the new V23 object as well as receiving that object as
' the return value.
Imports CWeeklyTimerv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimerv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimerv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimerSettingCollectionv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CWeeklyTimerSettingCollectionv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CWeeklyTimerSettingv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
Imports CWeeklyTimerSettingv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
Imports CLunchTimev70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CLunchTimev30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CLunchTimev23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports COverTimev70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
Imports COverTimev30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
Imports COverTimev23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

Namespace V70toV23.Admin
    Public Class CWeeklyTimer

#Region "ConvertItem"
        Public Overloads Shared Function ConvertItem(ByVal source As CWeeklyTimerv70, ByRef dest As CWeeklyTimerv23) As CWeeklyTimerv23

            ' The V30 intermediate is built before dest is checked; passing Nothing makes the
            ' first stage create it.
            Dim temp As CWeeklyTimerv30 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            If dest Is Nothing Then
                dest = New CWeeklyTimerv23
            End If

            ' The result is whatever the V30-to-V23 stage returns for temp and the now non-Nothing
            ' dest.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(temp, dest)

        End Function
#End Region

#Region "Convert TimeSetting List"
        ''' <summary>
        ''' The list passes through both stages with no target supplied at either stage.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollectionv70) As CWeeklyTimerSettingCollectionv23

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        End Function
#End Region

#Region "ConvertItem Lunch Time"
        Public Overloads Shared Function ConvertLunchTime(ByVal source As CLunchTimev70, ByRef dest As CLunchTimev23) As CLunchTimev23

            ' Uses the same two-stage pattern as ConvertItem, applied to a lunch-time block.
            Dim temp As CLunchTimev30 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then
                dest = New CLunchTimev23
            End If

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)

        End Function
#End Region

#Region "Convert Over Time"
        Public Overloads Shared Function ConvertOverTime(ByVal source As COverTimev70, ByRef dest As COverTimev23) As COverTimev23

            ' Uses the same pattern for the overtime block; temp is used only as input to the
            ' second stage.
            Dim temp As COverTimev30 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New COverTimev23
            End If

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)

        End Function
#End Region

    End Class

End Namespace
