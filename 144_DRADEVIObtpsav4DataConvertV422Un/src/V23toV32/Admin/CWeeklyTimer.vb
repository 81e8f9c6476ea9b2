Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.Admin

    ''' <summary>
    ''' Class for setting a weekly timer 
    ''' </summary>
    Public Class CWeeklyTimer


#Region " Functions "

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source">target item</param>
        ''' <param name="dest">initialize data</param>
        ''' <returns>Converted item</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer


            'method to store V3.0 items
            Dim v30weeklyTimer As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            'convert processing to V3.0
            v30weeklyTimer = v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            'convert processing to V3.2
            Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(v30weeklyTimer, dest)


        End Function

        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">Weekly Timer Collection before convertion</param>
        ''' <returns>Weekly Timer Collection after convertion</returns>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This follows the same two-step route as ConvertItem. The V2.3 settings collection
            ' becomes a V3.0 collection, which is then converted to V3.2, and nothing is held
            ' between the steps.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">LunchTime Variableparameter before convertion</param>
        ''' <param name="dest">LunchTime Variableparameter after convertion</param>
        ''' <returns>LunchTime Variableparameter after convertion</returns>
        Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The V3.0 step gets Nothing as its dest, so it builds its own intermediate object.
            ' Only the caller's dest reaches the V3.2 step. Because dest is ByRef, that step may
            ' assign it as well as return it.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert OverTime
        ''' </summary>
        ''' <param name="source">OverTime Variableparameter before convertion</param>
        ''' <param name="dest">OverTime Variableparameter after convertion</param>
        ''' <returns>OverTime Variableparameter after convertion</returns>
        Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Over time follows the same pattern as lunch time. The intermediate step gets Nothing
            ' as its dest, and the final V3.2 step gets the caller's dest.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

        End Function

#End Region

    End Class
End Namespace
