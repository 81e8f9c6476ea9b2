' Converts weekly timer settings from V401 to V32 permanent admin objects: the whole timer item,
' its setting collection, and its lunch-time and overtime parts. Every method forwards unchanged
' to the same-named method in DataConvertV401.UnityToUnity.V401toV32.Admin.CWeeklyTimer, so how
' each part is filled and how Nothing is handled are decided there.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef; if the delegated method takes it ByRef too and assigns a new object,
            ' the caller's variable changes as well as receiving the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CWeeklyTimer.ConvertItem(source, _
            dest)
        End Function


        Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Converts the CWeeklyTimerSettingCollection as a whole; the returned V32 collection
            ' is built by the delegated method, not supplied by the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function


        Public Shared Function ConvertLunchTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This uses the same ByRef pass-through of dest as ConvertItem, applied to the
            ' lunch-time parameter object.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, _
            dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   OverTimeクラス変換
        '   引数    :   source - DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
        '   戻り    :   DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
        '---------------------------------------------------------------------------
        Public Shared Function ConvertOverTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' This uses the same ByRef pass-through for the overtime parameter; the delegated
            ' result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CWeeklyTimer.ConvertOverTime(source, _
            dest)
        End Function

    End Class

End Namespace
