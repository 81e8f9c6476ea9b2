' Converts V30 weekly timer settings, their timer setting lists, lunch time and overtime
' definitions to V20, going through V23 with existing converters. The three methods that take a
' destination all follow the same order. They convert V30 to V23 with Nothing as the V23
' destination, create a new V20 object if dest is Nothing, and then call V23toV20 with that
' guaranteed destination. Because dest is ByRef, a newly created object is also left in the
' caller's variable. The list conversion takes no destination and just chains the two list
' converters.
Namespace V30toV20.Admin
Public Class CWeeklyTimer
    '週単位スケジュール設定
    'V30からV20へ変換
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
    ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Nothing is passed as the V23 destination, so this step is not given an existing object
        ' to fill. Its result is held in oV23Item for the second step.
        Dim oV23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Once this check has run, dest is never Nothing when it reaches V23toV20. Because dest is
        ' ByRef, the new empty V20 object also replaces the caller's Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        ' The V23toV20 converter fills dest from oV23Item, and its return value becomes this
        ' method's result.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem( _
                    oV23Item, _
                    dest _
        )
    End Function

    '何時何分にやるか、の設定
    'V30からV20へ変換
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection passes through a new V23 collection and comes back as a new V20
        ' collection. No caller-supplied destination is involved.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList) _
        )
    End Function

    'ランチタイムの定義情報
    'V30からV20へ変換
    Public Shared Function ConvertLunchTime( _
        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
    ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The lunch time intermediate is produced before the destination check, with Nothing as
        ' its V23 destination.
        Dim oV23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Creates the V20 lunch time object when the caller passed Nothing. The ByRef parameter
        ' hands that object back to the caller.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime( _
                        oV23Item, dest _
        )

    End Function

    '残業時間の定義情報
    'V30からV20へ変換
    Public Shared Function ConvertOverTime( _
        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
    ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The overtime intermediate is produced with Nothing as its V23 destination, in the same
        ' order as the other two destination-taking methods.
        Dim oV23Item As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Makes sure the V23toV20 overtime conversion gets an existing V20 object. A newly created
        ' one is also returned through the ByRef dest.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime( _
                    oV23Item, _
                    dest _
        )

    End Function

End Class

End Namespace
