' Converts V3.4 weekly operation timer data to V2.3: the weekly timer item, its list of timer
' settings, and the lunch break and overtime parts. Each method converts to V3.0 first and then
' from V3.0 to V2.3. The item converters add one step before the last hop: they make sure a V2.3
' destination exists, creating one when the caller passes Nothing.
Option Strict On
Option Explicit On

Namespace V34toV23.Admin
    ''' <summary>
    '''  DataObjectの変換
    ''' </summary>
    Public Class CWeeklyTimer

#Region " 新DataObject対応変換 "

        ''' <summary>
        ''' CWeeklyTimer⇒CWeeklyTimer変換 - (Version値)
        ''' </summary>
        ''' <param name="source">変換前データ</param>
        ''' <param name="dest">変換後データ(Version無)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
         As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed here, so the caller's dest is kept for the V3.0 to V2.3 hop only.
            v30 = V34toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, an object created here is also written back to the caller's
            ' variable, and the final hop always receives a destination that is not Nothing. For
            ' example, a caller passing Nothing gets a new CWeeklyTimer in its own variable, and
            ' that same object is handed to the final hop.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ConvertItem = V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, dest)
        End Function

#End Region

#Region " Convert List "

        ''' <summary>
        ''' WeeklyTimer格納リスト⇒WeeklyTimer格納リスト 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換前リスト</param>
        ''' <returns>変換後リスト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list conversion has no destination parameter, so the result is whatever
            ' collection the V3.0 to V2.3 step returns.
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' V3.4⇒V3.0 変換
            v30 = V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            ' V3.0⇒V2.3 変換
            ConvertList = V30toV23.Admin.CWeeklyTimer.ConvertList(v30)
        End Function

#End Region

#Region " 運用時刻(COM) 「昼休み時間設定」(CLunchTime) 変換 (Item使用)"

        ''' <summary>
        ''' CLunchTime⇒CLunchTime変換- 「昼休み時間設定」
        ''' </summary>
        ''' <param name="source">変換前データ(Version有)</param>
        ''' <param name="dest">変換後データ(Version無)</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            v30 = V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' This is the same guard as in ConvertItem: a missing CLunchTime destination is
            ' created and, through ByRef, handed back to the caller.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            ConvertLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, dest)
        End Function

#End Region

#Region " 運用時刻(COM) 「残業時間設定」(COverTime) 変換 (Item使用)"

        ''' <summary>
        ''' COverTime⇒COverTime変換-「残業時間設定」
        ''' </summary>
        ''' <param name="source">変換前データ(Version有)</param>
        ''' <param name="dest">変換後データ(Version無)</param>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            v30 = V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The same guard applies for COverTime: a dest object passed in is reused rather than
            ' replaced.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ConvertOverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, dest)
        End Function

#End Region

    End Class
End Namespace
