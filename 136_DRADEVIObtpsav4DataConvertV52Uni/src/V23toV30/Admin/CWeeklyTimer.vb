' Converts V23 weekly-timer settings (the timer itself, its setting collection, lunch time and
' overtime) to V30. Each of the four methods forwards its arguments to the same-named method of
' the CWeeklyTimer converter in the V30 data-convert library and returns its result. There is no
' state or ordering here; any order of calls or nesting of parts is left to that library.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V23toV30.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimerインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CWeeklyTimerインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CWeeklyTimerインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CWeeklyTimerインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.CWeeklyTimer, _
                                          ByRef dest As DataObjectV30.CWeeklyTimer) As DataObjectV30.CWeeklyTimer

            ' The full timer conversion is left to the library; dest is ByRef and passed along so
            ' a replaced object reaches the caller.
            ConvertItem = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CWeeklyTimerインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CWeeklyTimerインスタンスオブジェクト(V2)</param>
        ''' <returns>変換後CWeeklyTimerインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV23Param.CWeeklyTimerSettingCollection) As DataObjectV30Param.CWeeklyTimerSettingCollection

            ' Takes no destination: the V30 setting collection returned is produced by the library
            ' from the V23 collection alone.
            ConvertList = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' CLunchTimeインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CLunchTimeインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CLunchTimeインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CLunchTimeインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23Param.CLunchTime, _
                                                ByRef dest As DataObjectV30Param.CLunchTime) As DataObjectV30Param.CLunchTime
            ' Lunch-time conversion is a pure pass-through; the ByRef dest lets the library return
            ' its result both by value and through the argument.
            ConvertLunchTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' COverTimeインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前COverTimeインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後COverTimeインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後COverTimeインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23Param.COverTime, _
                                                ByRef dest As DataObjectV30Param.COverTime) As DataObjectV30Param.COverTime
            ' Overtime is handled the same way as lunch time, with the same ByRef forwarding of
            ' dest.
            ConvertOverTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class

End Namespace
