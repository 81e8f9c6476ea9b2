Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Namespace V20toV30.Admin
    ''' <summary>
    ''' Converts V20 weekly timer data, its setting list, lunch time and overtime to V30 through the
    ''' V23 types. Every method here only chains the two version converters.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts an weekly timer info of V20 to V30.
        ''' </summary>
        ''' <param name="source">[in]An weekly timer info of V2.</param>
        ''' <param name="dest">[out]An weekly timer info of V3.</param>
        ''' <returns>
        '''     <para>Type: Type is mapped Type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: dest</item>
        '''         <item>Related Type name: Device.AdminSetting.Permanent.CWeeklyTimer</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            '------------------------ Use Interface Part ------------------------
            Dim v23Dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The return value of the first stage, not v23Dest, is what reaches the V30 stage.
            Dim v23Source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, v23Dest)

            ' dest is handed on untouched, and this method never reads or sets it.
            Return V23toV30.Admin.CWeeklyTimer.ConvertItem(v23Source, dest)

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     週間タイマー設定のコレクションオブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">[in]A weekly timer setting collection of V2.</param>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Parameter.CWeeklyTimerSettingCollection

            '------------------------ Use Interface Part ------------------------
            Dim v23Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)

            ' The collection is converted as a whole to V23 first, so there is no per-item loop
            ' here.
            Return V23toV30.Admin.CWeeklyTimer.ConvertList(v23Source)
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     ランチタイムオブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">[in]A lunch time of V2.</param>
        ''' <param name="dest">[out]A lunch time of V3.</param>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As Parameter.CLunchTime) As Parameter.CLunchTime
            '------------------------ Use Interface Part ------------------------
            Dim v23Dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time is converted separately from the timer entry, following the same
            ' V20-to-V23-to-V30 order.
            Dim v23Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, v23Dest)

            ' As with ConvertItem, only the returned V23 lunch time feeds this step, and dest
            ' passes through unread.
            Return V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23Source, dest)
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     残業時間オブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">[in]An over time of V2.</param>
        ''' <param name="dest">[out]An over time of V3.</param>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As Parameter.COverTime) As Parameter.COverTime
            '------------------------ Use Interface Part ------------------------
            Dim v23Dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime uses the same two-stage order. Each stage accepts only its own version's
            ' types, so the stages cannot be swapped.
            Dim v23Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, v23Dest)

            Return V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23Source, dest)
        End Function

    End Class
End Namespace
