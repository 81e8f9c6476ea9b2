' Converts V50 weekly timer settings, their list, lunch time and overtime to V20 by passing each
' through the V30 and V23 converters in turn. Each single-item method follows the same order:
' convert V50 to V30 and V30 to V23 into fresh intermediates, make sure dest exists, then let the
' V23-to-V20 step fill it. Because dest is ByRef, a target created here is also handed back to the
' caller's variable.
Imports v4DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports v2DataObject = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports v2DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports v3DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports v2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V50toV20.Admin

    ''' <summary>
    ''' Holds only shared methods, so it is used without an instance.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' V50の単一データをV20のデータに変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4DataObjectV50.CWeeklyTimer, ByRef dest As v2DataObject.CWeeklyTimer) As v2DataObject.CWeeklyTimer

            Dim v2_23dest As v2DataObjectV23.CWeeklyTimer = Nothing
            Dim v30dest As v3DataObjectV30.CWeeklyTimer = Nothing

            ' The intermediate steps run before dest is checked, and their targets start as
            ' Nothing, so they work on their own objects and never touch dest.
            Dim v2_23value As v2DataObjectV23.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V50toV30.Admin.CWeeklyTimer.ConvertItem(source, v30dest), v2_23dest)
            ' Creating dest here means the final step always receives an object to fill, whether
            ' or not the caller supplied one.
            If dest Is Nothing Then
                dest = New v2DataObject.CWeeklyTimer
            End If
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v2_23value, dest)

        End Function

        ''' <summary>
        ''' V50の単一データをV20のデータに変換します
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As v2DataObject.Parameter.CWeeklyTimerSettingCollection

            ' The list path has no target: each step's returned collection is fed straight to the
            ' next.
            Dim v2_23value As v2DataObjectV23.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList(V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v2_23value)

        End Function


        ''' <summary>
        ''' V50の単一データをV20のデータに変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As v2DataObject.Parameter.CLunchTime) As v2DataObject.Parameter.CLunchTime

            Dim v2_23dest As v2DataObjectV23.Parameter.CLunchTime = Nothing
            Dim v30dest As v3DataObjectV30.Parameter.CLunchTime = Nothing

            ' Lunch time uses the same chain as the whole timer; the object created below only
            ' when dest is Nothing becomes the final step's target.
            Dim v2_23value As v2DataObjectV23.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, v30dest), v2_23dest)
            If dest Is Nothing Then
                dest = New v2DataObject.Parameter.CLunchTime
            End If
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v2_23value, dest)


        End Function

        ''' <summary>
        ''' V50の単一データをV20のデータに変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As v2DataObject.Parameter.COverTime) As v2DataObject.Parameter.COverTime

            Dim v2_23dest As v2DataObjectV23.Parameter.COverTime = Nothing
            Dim v30dest As v3DataObjectV30.Parameter.COverTime = Nothing

            ' Overtime follows the identical sequence, with dest created only when the caller
            ' passed Nothing.
            Dim v2_23value As v2DataObjectV23.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, v30dest), v2_23dest)
            If dest Is Nothing Then
                dest = New v2DataObject.Parameter.COverTime
            End If
            Return v2DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v2_23value, dest)

        End Function

    End Class

End Namespace
