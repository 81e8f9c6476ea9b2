' Converts V2.3 weekly-timer settings to V3.22 by way of V4.0. Each method calls the matching
' V23toV40.Admin.CWeeklyTimer method and feeds its V4.0 result to the same-named V40toV322 method.
' It covers the whole timer item, its setting collection, and the lunch-time and overtime
' parameters. The item and parameter methods give the first stage Nothing as the destination and
' pass the caller's ByRef dest only to the second stage. ConvertList takes no destination and
' returns the collection built by the second stage. Nothing is shared between calls, so they can
' run in any order.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter 
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent 
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter 
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent 
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter 

Namespace V23toV322.Admin
    ''' <summary>
    ''' Shared-only routing class; the actual value mapping lives in the two stage classes.
    ''' </summary>
    Public Class CWeeklyTimer

        ' アイテム単位
        Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

            ' V4.0へ 
            Dim obj As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer = V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' V3.22へ
            Return V40toV322.Admin.CWeeklyTimer.ConvertItem(obj, dest)
        End Function

        ' パラメーター

        '------------------------------------------------------------------------------------------
        ' 概要：リスト(CWeeklyTimerSettingCollection)のコンバート
        '      Nov 27 2014   Bug #9180 – M-FW: Full access to machine using login of other SSO
        '------------------------------------------------------------------------------------------
        ' ・変更内容
        'Nov 27 2014   Bug #9180 – M-FW: Full access to machine using login of other SSO
        ' 　　　　　　　・関数ConvertList追加
        '　　　　　　　　　処理内容：指定されたCWeeklyTimerSettingCollectionのインスタンスから値を取得する。    
        '------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' V4.0へ 
            Dim obj As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V23toV40.Admin.CWeeklyTimer.ConvertList(source)

            ' V3.22へ
            Return V40toV322.Admin.CWeeklyTimer.ConvertList(obj)

        End Function
        ''' <summary>
        ''' For the lunch-time parameter, the V4.0 object comes from V23toV40 with no destination
        ''' given, so only the second stage may fill or replace the caller's dest.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As  _
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' V4.0へ 
            Dim obj As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' V3.22へ
            Return V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(obj, dest)
        End Function
        ''' <summary>
        ''' The overtime parameter takes the same two-stage route as ConvertLunchTime; the object
        ''' returned is whatever V40toV322 returns.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As  _
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            ' V4.0へ 
            Dim obj As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' V3.22へ
            Return V40toV322.Admin.CWeeklyTimer.ConvertOverTime(obj, dest)
        End Function
    End Class
End Namespace
