' Converts V5.3 weekly timer settings into V2.3 objects by way of V3.0. This covers the whole
' timer, the timer setting collection, and the lunch-break and overtime parts. Each method first
' converts to V3.0 with Nothing as the destination, then gives the V3.0 object to the V3.0-to-V2.3
' converter. In ConvertItem, ConvertLunchTime and ConvertOverTime, a Nothing dest is replaced with
' a new V2.3 object before the last step, so that step always gets an object to fill.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports v2Weekly = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports v3Weekly = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports v2Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports v3Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V53toV23.Admin
    ''' <summary>
    ''' 週間タイマー設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 週間タイマー設定の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer,
                                                     ByRef dest As v2Weekly.CWeeklyTimer) As v2Weekly.CWeeklyTimer
            '変換処理
            Dim V40Cwe As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source

            ' The V3.0 conversion runs before dest is examined, so if it throws, the caller's dest
            ' is left exactly as it was.
            Dim V31Cwe As v3Weekly.CWeeklyTimer = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(V40Cwe, Nothing)

            ' Because dest is ByRef, creating the object here also sets the caller's variable to
            ' it; a dest the caller already supplied is kept and filled instead.
            If dest Is Nothing Then
                dest = New v2Weekly.CWeeklyTimer
            End If

            ' The final converter always receives a non-Nothing dest, and its return value is what
            ' this method returns.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V31Cwe, dest))

        End Function

        ''' <summary>
        ''' 週間タイマーコレクション
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As Parameter.CWeeklyTimerSettingCollection) As v2Parameter.CWeeklyTimerSettingCollection
            '変換処理
            Dim v31Cwe As v3Parameter.CWeeklyTimerSettingCollection = UnityToUnity.V53toV30.Admin.CWeeklyTimer. _
                ConvertList(sourceList)

            ' The collection is converted whole at each step; with no destination parameter, no
            ' Nothing guard is needed here.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v31Cwe))
        End Function

        ''' <summary>
        ''' 昼休み
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As Parameter.CLunchTime, ByRef dest As v2Parameter.CLunchTime) As v2Parameter.CLunchTime
            '変換処理
            Dim sourceasV34 As Parameter.CLunchTime = source
            ' The lunch-break setting is converted to V3.0 first, with Nothing as the destination,
            ' before the caller's dest is looked at.
            Dim soureasV23 As v3Parameter.CLunchTime = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceasV34, Nothing)
            ' Same guard as ConvertItem: a Nothing dest becomes a new V2.3 lunch-time object, and
            ' the caller sees it through the ByRef parameter.
            If dest Is Nothing Then
                dest = New v2Parameter.CLunchTime
            End If
            ' The V3.0-to-V2.3 lunch-time converter fills the guaranteed dest, and its result is
            ' returned.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(soureasV23, dest))
        End Function

        ''' <summary>
        ''' 時間延長
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As Parameter.COverTime, ByRef dest As v2Parameter.COverTime) As v2Parameter.COverTime
            '変換処理
            Dim sourceasV34 As Parameter.COverTime = source
            ' Overtime uses the same order as lunch time: the V3.0 conversion first, then the
            ' guard, then the V2.3 step.
            Dim soureasV23 As v3Parameter.COverTime = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceasV34, Nothing)
            If dest Is Nothing Then
                ' A Nothing dest is replaced here, so the caller's variable holds a new V2.3
                ' overtime object even before the final step runs.
                dest = New v2Parameter.COverTime
            End If
            ' The final converter's result is returned unchanged.
            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(soureasV23, dest))

        End Function

    End Class
End Namespace
