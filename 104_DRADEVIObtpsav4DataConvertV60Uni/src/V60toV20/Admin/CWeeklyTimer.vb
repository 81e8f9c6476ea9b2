' Converts weekly timer settings, their setting collections, and the lunch-time and overtime
' parameters from V60 to V20. Each method runs the V60toV30 and V30toV23 converters with Nothing
' as their destination, then hands the V23 result to the matching V23toV20 converter. ConvertItem,
' ConvertLunchTime and ConvertOverTime first create a new V20 object when the caller passes
' Nothing as dest. The last step therefore always gets a real destination, and the caller's ByRef
' variable ends up pointing at it. ConvertList takes no destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V60toV20.Admin
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CWeeklyTimerデータオブジェクトの変換クラス
    '
    '## 備考      : 
    '++++++++++++++++++++++++++++++++++++++
    Public Class CWeeklyTimer

        '******************************************
        '機能      : V60→V20の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The V23 intermediate is kept in a local so the destination check can run before the
            ' last step.
            Dim _v23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V60toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            ' Because dest is ByRef, an object created here is also seen by the caller. An object
            ' the caller already passed is reused and handed on as it is.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' dest is never Nothing at this point; the V23toV20 step's return value is passed back
            ' unchanged.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(_v23, dest)

        End Function

        '******************************************
        '機能      : Permissionリストのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection passes through the three list converters with no destination
            ' involved, so the collection returned is the one the V23toV20 step builds.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(V60toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function

        '******************************************
        '機能      : LunchTimeのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                              ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This follows the same pattern as ConvertItem: the V23 lunch time is built first,
            ' then a V20 destination is ensured.
            Dim _v23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V60toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(_v23, dest)

        End Function

        '******************************************
        '機能      : OverTimeのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This follows the same pattern for overtime. If dest is Nothing, a new V20 COverTime
            ' is created and reaches the caller through the ByRef parameter.
            Dim _v23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V60toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(_v23, dest)

        End Function

    End Class
End Namespace
