' Converts V23 weekly timer settings, including the lunch-time and overtime parameters and the
' timer setting list, to V53 by going through V30. Each method first calls the V23toV30 method of
' the same name with Nothing as the destination, so it gets a separate V30 object. It then hands
' that object and the caller's dest to the matching V30toV53 method. Only the second stage ever
' sees the caller's dest, and its result is returned as is.
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.Admin
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 管理者設定定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CWeeklyTimer, ByRef dest As V53Object.CWeeklyTimer) As V53Object.CWeeklyTimer
            ' V30toV53で行う
            Dim sourceV3 As V30Object.CWeeklyTimer = V30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' V30toV53で行う
            Return V30toV53.Admin.CWeeklyTimer.ConvertItem(sourceV3, dest)

        End Function

        ''' <summary>
        ''' Unlike the other methods, this one takes no destination. The V53 collection is whatever
        ''' the V30toV53 list conversion builds from the V30 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23Object.Parameter.CWeeklyTimerSettingCollection) As V53Object.Parameter.CWeeklyTimerSettingCollection
            ' 戻り値の生成
            Dim sourceV3 As V30Object.Parameter.CWeeklyTimerSettingCollection = V30.Admin.CWeeklyTimer.ConvertList(source)
            ' V30toV53で行う
            Return V30toV53.Admin.CWeeklyTimer.ConvertList(sourceV3)
        End Function

        ''' <summary>
        ''' Nothing is passed as the V30 destination, so the lunch-time values reach V53 only
        ''' through the object the first stage returns.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V23Object.Parameter.CLunchTime, ByRef dest As V53Object.Parameter.CLunchTime) As V53Object.Parameter.CLunchTime
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CLunchTime = V30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(sourceV3, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As V23Object.Parameter.COverTime, ByRef dest As V53Object.Parameter.COverTime) As V53Object.Parameter.COverTime
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.COverTime = V30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(sourceV3, dest)

        End Function

    End Class
End Namespace
