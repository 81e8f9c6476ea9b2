' Converts weekly timer settings from v2.3 to v5.3 by chaining two converters. The v3 library's
' V23toV30 class produces a v3.0 object, and the local V30toV53 class turns it into v5.3. Each
' method covers one part (the timer item, its setting collection, lunch time or overtime). They
' share no state, so a caller converts each part separately.
Namespace V23toV53.Admin

    Public Class CWeeklyTimer

#Region "  Method(  CWeeklyTimer  )  "
        ''' <summary>
        ''' CWeeklyTimerの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver5.3)</param>
        ''' <returns>変換後アイテム(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The first stage is given Nothing as its destination, so the caller's dest is only
            ' touched by the second stage. The v3.0 intermediate is dropped once the call returns.
            Return V30toV53.Admin.CWeeklyTimer.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function
#End Region

#Region "  Method(  CWeeklyTimerSettingCollection  )  "
        ''' <summary>
        ''' Listの変換
        ''' </summary>
        ''' <param name="source">変換元リスト(Ver2.3)</param>
        ''' <returns>変換後リスト(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list form takes no destination at either stage. The returned v5.3 collection is
            ' whatever the second stage builds from the v3.0 collection.
            Return V30toV53.Admin.CWeeklyTimer.ConvertList( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function
#End Region

#Region "  Method(  CLunchTime  )  "
        ''' <summary>
        ''' LunchTimeの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver5.3)</param>
        ''' <returns>変換後アイテム(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' As with ConvertItem, lunch time passes through v3.0 with a Nothing destination
            ' before the v5.3 stage fills dest.
            Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function
#End Region

#Region "  Method(  COverTime  )  "
        ''' <summary>
        ''' OverTimeの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver5.3)</param>
        ''' <returns>変換後アイテム(Ver5.3)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same two-stage route. Neither call is guarded, so a failure in
            ' either stage propagates to the caller.
            Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
