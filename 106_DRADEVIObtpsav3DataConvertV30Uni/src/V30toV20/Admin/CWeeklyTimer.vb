' Converts v3.0 weekly timer, lunch time and overtime settings to v2.0 by two chained conversions.
' The v3 package's V30toV23 converter builds a v2.3 object, and the v2 package's V23toV20
' converter turns it into the v2.0 result. The item, lunch time and overtime methods share one
' order: convert to v2.3, make sure dest exists, then convert to v2.0. ConvertList takes no
' destination and returns the collection produced by the second step.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V30toV20.Admin
    Public Class CWeeklyTimer

        Public Sub New()
        End Sub

#Region "変換処理(Public)"

        '-------------------------------------------------------------------------------
        '    アイテムの変換
        '    機    能：V30 の CWeeklyTimer から V20 の CWeeklyTimer に変換する。
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Starts as Nothing; the first step's return value in tempDest is what the second step
            ' reads.
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tempSource, tempWork)

            ' Allocating dest here, after the first step and before the second, means the V23toV20
            ' converter always receives an object to fill. Because dest is ByRef, a caller that
            ' passed Nothing gets the new v2.0 object back in its own variable as well as in the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tempDest, dest)

        End Function

        ''' <summary>
        ''' The whole v3.0 timer setting collection passes through a v2.3 collection; no caller
        ''' collection is filled, so the result is only the returned v2.0 collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

            ConvertList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tempDest)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tempSource, tempWork)

            ' Same guard as in ConvertItem: a Nothing dest is replaced by a new v2.0 lunch time
            ' object before the second step, and the caller's variable is updated through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            ConvertLunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tempDest, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tempSource, tempWork)

            ' As for lunch time, overtime gets a fresh v2.0 object when dest is Nothing, so the
            ' second step never receives an empty target from this method.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            ConvertOverTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tempDest, dest)

        End Function

#End Region

    End Class

End Namespace
