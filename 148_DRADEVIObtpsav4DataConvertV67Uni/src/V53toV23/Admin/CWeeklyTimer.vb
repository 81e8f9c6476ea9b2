' Converts v5.3 weekly timer settings to v2.3 by way of v3.0, together with their per-day weekly
' setting collection and their lunch time and overtime entries. Each item method first builds a
' v3.0 object from a Nothing destination. It then creates a new v2.3 dest when the caller passed
' Nothing, and hands dest to the v3.0-to-v2.3 converter. Because dest is ByRef, a caller that
' passed Nothing gets the new object in its own variable as well as in the return value.
Option Strict On
Option Explicit On
Option Infer Off

Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin

Namespace V53toV23.Admin

Public Class CWeeklyTimer

    ''' <summary>
    ''' v5.3 ウィークリータイマー設定をv2.3に変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CWeeklyTimer _
                                               , ByRef dest As ObjV23.CWeeklyTimer) As ObjV23.CWeeklyTimer

        'v5.3変換元
        Dim oWorkSorce As ObjV53.CWeeklyTimer = source

        'v3.0データ
        Dim oWork As ObjV30.CWeeklyTimer

        'v3.0変換先
        Dim oWorkDest As ObjV30.CWeeklyTimer = Nothing

        'v5.3 ウィークリータイマー設定をv3.0に変換
        oWork = ConvV53toV30.CWeeklyTimer.ConvertItem(oWorkSorce, oWorkDest)

        'v2.3に変換しdestとして返す
        If dest Is Nothing Then

            'オブジェクトがない場合は生成
            dest = New ObjV23.CWeeklyTimer

        End If

        ' After the check above, dest is never Nothing, so the v2.3 converter always receives an
        ' object. Its return value is passed back unchanged.
        Return ConvV30toV23.CWeeklyTimer.ConvertItem(oWork, dest)

    End Function

    ''' <summary>
    ''' v5.3 1日の設定(週間曜日別設定)をv2.3に変換
    ''' </summary>
    ''' <param name="sourceList">変換元項目</param>
    ''' <returns>変換先項目</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As ObjV53.Parameter.CWeeklyTimerSettingCollection) As ObjV23.Parameter.CWeeklyTimerSettingCollection
        ' The weekly setting collection has no destination parameter, so the v3.0 collection built
        ' here goes straight to the second hop.
        Dim oWork As ObjV30.Parameter.CWeeklyTimerSettingCollection = ConvV53toV30.CWeeklyTimer.ConvertList(sourceList)

        ' The v2.3 collection returned is whatever the v3.0-to-v2.3 converter builds from oWork.
        Return ConvV30toV23.CWeeklyTimer.ConvertList(oWork)
    End Function

    ''' <summary>
    ''' v5.3 1日の設定(昼休み時間)をv2.3に変換
    ''' </summary>
    ''' <param name="source">変換元項目</param>
    ''' <param name="dest">変換先項目</param>
    ''' <returns>変換先項目</returns>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As ObjV53.Parameter.CLunchTime _
                                                    , ByRef dest As ObjV23.Parameter.CLunchTime) As ObjV23.Parameter.CLunchTime
        'v5.3変換元
        Dim oWorkSorce As ObjV53.Parameter.CLunchTime = source

        'v3.0データ
        Dim oWork As ObjV30.Parameter.CLunchTime

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.CLunchTime = Nothing

        'v5.3 1日の設定(昼休み時間)をv3.0に変換
        oWork = ConvV53toV30.CWeeklyTimer.ConvertLunchTime(oWorkSorce, oWorkDest)

        'v2.3に変換しdestとして返す
        If dest Is Nothing Then

            'オブジェクトがない場合は生成
            dest = New ObjV23.Parameter.CLunchTime

        End If

        ' Lunch time follows the same create-if-Nothing rule as ConvertItem, so a caller can pass
        ' Nothing and read the v2.3 lunch time from either dest or the return value.
        Return ConvV30toV23.CWeeklyTimer.ConvertLunchTime(oWork, dest)

    End Function

    ''' <summary>
    ''' v5.3 1日の設定(オーバータイム)をv2.3に変換
    ''' </summary>
    ''' <param name="source">変換元項目</param>
    ''' <param name="dest">変換先項目</param>
    ''' <returns>変換先項目</returns>
    Public Overloads Shared Function ConvertOverTime(ByVal source As ObjV53.Parameter.COverTime _
                                                    , ByRef dest As ObjV23.Parameter.COverTime) As ObjV23.Parameter.COverTime
        'v5.3変換元
        Dim oWorkSorce As ObjV53.Parameter.COverTime = source

        'v3.0データ
        Dim oWork As ObjV30.Parameter.COverTime

        'v3.0変換先
        Dim oWorkDest As ObjV30.Parameter.COverTime = Nothing

        'v5.3 1日の設定(オーバータイム)をv3.0に変換
        oWork = ConvV53toV30.CWeeklyTimer.ConvertOverTime(oWorkSorce, oWorkDest)

        'v2.3に変換しdestとして返す
        If dest Is Nothing Then

            'オブジェクトがない場合は生成
            dest = New ObjV23.Parameter.COverTime

        End If

        ' Overtime is handled the same way: dest exists by this point, and the caller receives the
        ' value returned by the v2.3 converter.
        Return ConvV30toV23.CWeeklyTimer.ConvertOverTime(oWork, dest)

    End Function
End Class
End Namespace
