' Converts V2 weekly timer settings, their setting collection, and the lunch-time and overtime
' parameters to V4.2.1. Every method runs the same three-stage chain: V2 to V2.3, V2.3 to V3.0,
' then V3.0 to V4.2.1 through the V30toV421 stage, with each stage's result feeding the next.
' Single-object converters pass Nothing as the destination for the two intermediate stages and
' give the caller's ByRef dest only to the final stage. The list converter takes no destination
' and returns whatever the last stage builds.
Option Strict On

Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV421.Admin

    ''' <summary>
    ''' V2からV4.2.1への変換モジュール
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As V4DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                    As V4DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim v2Obj As V2DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim v3Obj As V3DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The inner V20toV23 call runs first, and its V2.3 result is the input to V23toV30.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(v2Obj, Nothing), Nothing)
            ' dest is ByRef here as well, so a rebinding done by the final stage reaches the
            ' caller.
            Return V30toV421.Admin.CWeeklyTimer.ConvertItem(v3Obj, dest)
        End Function


        Public Overloads Shared Function ConvertList( _
                                ByVal source As V2DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destCollection As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Two new intermediate collections are built, first V2.3 and then V3.0, before the
            ' final V4.2.1 one.
            Dim v3Collection As V3DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                    = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                      DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            destCollection = V30toV421.Admin.CWeeklyTimer.ConvertList(v3Collection)
            Return destCollection
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As V2DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                    ByRef dest As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                    As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v2Obj As V2DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim v3Obj As V3DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own, using the same stage order and Nothing
            ' destinations as ConvertItem.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(v2Obj, Nothing), Nothing)
            Return V30toV421.Admin.CWeeklyTimer.ConvertLunchTime(v3Obj, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V2DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                    ByRef dest As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                    As V4DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v2Obj As V2DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim v3Obj As V3DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same chain as ConvertLunchTime, and the caller's dest reaches
            ' only the final stage.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(v2Obj, Nothing), Nothing)
            Return V30toV421.Admin.CWeeklyTimer.ConvertOverTime(v3Obj, dest)
        End Function

    End Class

End Namespace
