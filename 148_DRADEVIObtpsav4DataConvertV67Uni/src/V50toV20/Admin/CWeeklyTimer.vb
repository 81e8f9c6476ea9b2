' Converts V50 weekly timer settings, including the lunch time and overtime parameters and the
' timer setting list, to V20. Each value runs through the V50 to V30, V30 to V23 and V23 to V20
' converters in turn. Each single-object method first makes sure dest exists, then hands it only
' to the final stage, while the earlier stages build their own intermediate objects.
Namespace V50toV20.Admin
    Public Class CWeeklyTimer

        '''<summary>単項目の変換</summary>
        '''<param name="source">変換元のクラス</param>
        '''<param name="dest">変換先のクラス</param>
        '''<returns>変換後のクラス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            '作成日：2010.03.03 

            If dest Is Nothing Then
                ' Created here so that the final stage always writes into an object the caller can
                ' reach through the ByRef parameter, even when the caller passed Nothing.
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' The innermost call runs first: V50 to V30, then V30 to V23, each with Nothing as its
            ' target, and finally V23 to V20 into dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DataConvertV67.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)


        End Function

        '''<summary>リスト項目の変換</summary>
        '''<param name="sourcelist">変換元のコレクションクラス</param>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Shared Function ConvertList(ByVal sourcelist As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '作成日：2010.03.03 

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV67.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourcelist)))


        End Function
        ''' <summary>
        ''' Converts the lunch time parameter with the same pattern: dest is ensured first, and only
        ''' the last stage writes into it.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '作成日：2010.03.03 

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Chain order is the same as for the timer itself: V50 to V30, V30 to V23, then V23 to
            ' V20 into dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV67.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)


        End Function
        ''' <summary>
        ''' Converts the overtime parameter with the same ensure-then-chain pattern as the lunch
        ''' time.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            '作成日：2010.03.03 

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Only the final V23 to V20 stage receives dest; the two earlier stages get Nothing
            ' and build intermediate objects.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV67.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)


        End Function
    End Class
End Namespace
