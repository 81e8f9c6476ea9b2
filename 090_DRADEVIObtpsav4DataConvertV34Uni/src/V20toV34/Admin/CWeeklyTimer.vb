' Converts weekly-timer admin settings from the v2.0 data objects to the v3.4 ones by running each
' value through three stage converters in turn: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v3.4.
' Every method here follows that same pipeline for one kind of object (a timer item, its setting
' collection, lunch time or overtime). The two intermediate stages are always handed Nothing as
' their destination. Only the final stage receives the caller's dest. The class keeps no state, so
' calls can be made in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Namespace V20toV34.Admin
Public Class CWeeklyTimer

#Region "アイテム"
    Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer, _
                        ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer _
                        ) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim objDataTmp As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The inner call runs first and yields a v2.3 object, which is fed straight into the
        ' v2.3-to-v3.0 stage; passing Nothing leaves the choice of destination object to each
        ' intermediate stage.
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
               DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem( _
               source, Nothing), Nothing)
        ' dest goes ByRef into the last stage, so whatever that stage does with it reaches the
        ' caller, and the returned object is that stage's result.
        Return DataConvertV34.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(objDataTmp, dest)
    End Function

#End Region

#Region "コレクション"
    ''' <summary>
    ''' The collection path takes only a source, so each stage returns its own collection and there
    ''' is no caller-supplied destination to fill.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim objDataTmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
            DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
        Return DataConvertV34.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(objDataTmp)
    End Function

    ''' <summary>
    ''' Same three-stage chain as ConvertItem, applied to the lunch-time parameter, with dest used
    ''' only by the v3.0-to-v3.4 step.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim objDataTmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
            DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(objDataTmp, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objDataTmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
            DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(objDataTmp, dest)
    End Function

#End Region
End Class
End Namespace
