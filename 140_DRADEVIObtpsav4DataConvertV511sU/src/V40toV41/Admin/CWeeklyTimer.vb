' Forwards the V40-to-V41 conversion of weekly-timer settings to the same-named class reached
' through the V41Admin alias. That covers the whole timer, its setting collection, and its
' lunch-time and over-time parameters. Each method passes its arguments unchanged and returns that
' class's result, and no state is kept, so the parts can be converted in any order.
Option Strict On
Option Explicit On

Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V41Admin = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Admin

Namespace V40toV41.Admin
    Public Class CWeeklyTimer

#Region " Function "

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V41Device.AdminSetting.Permanent.CWeeklyTimer) As V41Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so the caller's variable follows any replacement the called method
            ' makes through it.
            Return V41Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As V40Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V41Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Takes only the V40 collection and returns the collection the called method builds,
            ' so no existing V41 collection is filled here.
            Return V41Admin.CWeeklyTimer.ConvertList(source)

        End Function


        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V40Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V41Device.AdminSetting.Permanent.Parameter.CLunchTime) As V41Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time parameters are converted separately from the whole timer. dest is ByRef
            ' and passes through unchanged.
            Return V41Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function


        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V40Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V41Device.AdminSetting.Permanent.Parameter.COverTime) As V41Device.AdminSetting.Permanent.Parameter.COverTime

            ' Over-time parameters follow the same pattern: dest is ByRef and the called method's
            ' return value is the result.
            Return V41Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region

    End Class
End Namespace
