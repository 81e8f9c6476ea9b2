' Converts the weekly timer setting in the permanent admin area from V40 to V322. It covers the
' timer object itself, its setting collection, and its lunch time and over time parameters. Each
' Shared method forwards to the same-named method of CWeeklyTimer in the DataConvertV322
' V40toV322.Admin namespace and returns the result unchanged, holding no state of its own.
Option Strict Off
Option Explicit On

Imports CommonV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports CommonV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin

Namespace V40toV322.Admin
''' <summary>
''' CWeeklyTimer を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' データアイテムを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CommonV40.Permanent.CWeeklyTimer, _
                                       ByRef dest As CommonV322.Permanent.CWeeklyTimer) As CommonV322.Permanent.CWeeklyTimer

        ' dest is ByRef, and the returned V322 timer comes straight from the delegated call.
        Return ConvV322.CWeeklyTimer.ConvertItem(source, dest)

    End Function
    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CommonV40.Permanent.Parameter.CWeeklyTimerSettingCollection) _
     As CommonV322.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Takes only the source collection and returns the V322 CWeeklyTimerSettingCollection
        ' produced by the delegated call; there is no destination argument.
        Return ConvV322.CWeeklyTimer.ConvertList(source)

    End Function
    ''' <summary>
    ''' データアイテムを変換する(CLunchTime)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As CommonV40.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As CommonV322.Permanent.Parameter.CLunchTime) As CommonV322.Permanent.Parameter.CLunchTime

        ' Converts one CLunchTime parameter; dest is ByRef and is passed through as the caller's
        ' variable.
        Return ConvV322.CWeeklyTimer.ConvertLunchTime(source, dest)

    End Function
    ''' <summary>
    ''' データアイテムを変換する(COverTime)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As CommonV40.Permanent.Parameter.COverTime, _
                                           ByRef dest As CommonV322.Permanent.Parameter.COverTime) As CommonV322.Permanent.Parameter.COverTime

        ' Has the same shape as the lunch time conversion, but for the COverTime parameter.
        Return ConvV322.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function

End Class
End Namespace
