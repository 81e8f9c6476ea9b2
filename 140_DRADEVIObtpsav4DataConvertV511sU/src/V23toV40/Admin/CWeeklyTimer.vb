' Converts a weekly timer, its setting collection, and its lunch time and overtime parts from the
' DataObjectV23 types to the DataObjectV40 types by chaining two existing converters from
' DataConvertV511s. Every method first calls the V23toV30 member of the same name, then passes
' that DataObjectV30 result to the matching V30toV40 member and returns what it gives back. The
' V30 object is held only in a local for the length of the call. No state is kept between calls.
' The only order required is the one inside each method, because the second stage needs the first
' stage's output.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.Admin

    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : Admin.CWeeklyTimer
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' アイテム情報クラスの新旧変換処理
    ''' </summary>
    ''' <remarks>
    '''     V30を経由して変換する
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CWeeklyTimer

#Region "メソッド"

#Region "アイテム情報クラス変換"

        ''' <summary>
        '''     アイテム情報クラス(CWeeklyTimer)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスアイテム情報クラス(CWeeklyTimer)</param>
        ''' <param name="dest">変換後クラスアイテム情報クラス(CWeeklyTimer)</param>
        ''' <returns>
        '''     変換後のアイテム情報クラス(CWeeklyTimer)
        ''' </returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objSource As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim objRetWTimer As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV30WTimer As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V30 target starts as Nothing, so the first stage has no existing V30 object to
            ' fill; only the caller's dest reaches the second stage.
            Dim objV30Dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' First stage, V23 to V30. Its return value, not objV30Dest, is what moves on, so
            ' anything the callee leaves in objV30Dest is ignored.
            objV30WTimer = DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objSource, objV30Dest)
            ' Second stage, V30 to V40, into the caller's dest. No check is made between the
            ' stages, so a Nothing from the first stage is passed straight in.
            objRetWTimer = DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(objV30WTimer, dest)
            ' This method never assigns dest itself, so the returned object is the result callers
            ' should rely on.
            Return objRetWTimer
        End Function

#End Region

#Region "ウィークリータイマー変換"
        ''' <summary>
        '''     ウィークリータイマー変換を行います。
        ''' </summary>
        ''' <param name="source">変換前ウィークリータイマー</param>
        ''' <returns>
        '''     変換後のウィークリータイマークラス
        ''' </returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objRetTimeSet As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection form takes no dest: the V23toV30 step builds a V30 collection from
            ' source, and the V30toV40 step below turns it into the returned V40 collection.
            Dim objV30TimeSet As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            objRetTimeSet = DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(objV30TimeSet)
            Return objRetTimeSet
        End Function
#End Region

#Region "昼休み時間"
        ''' <summary>
        '''    昼休み時間の新旧変換処理を行います。
        ''' </summary>
        ''' <param name="source">変換前項目情報クラス(CLunchTime)</param>
        ''' <param name="dest">変換後項目情報クラス(CLunchTime)</param>
        ''' <returns>
        '''     変換後の項目情報を持つアイテム情報クラス(CLunchTime)。
        ''' </returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objSource As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim objRetLunchTime As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV30LunchTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same chain as ConvertItem: a Nothing V30 target for the first stage, and the
            ' caller's dest only for the second.
            Dim objV30Dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            objV30LunchTime = DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objSource, objV30Dest)
            objRetLunchTime = DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV30LunchTime, dest)
            Return objRetLunchTime
        End Function
#End Region

#Region "残業時間"
        ''' <summary>
        '''    残業時間の新旧変換処理を行います。
        ''' </summary>
        ''' <param name="source">変換前項目情報クラス(COverTime)</param>
        ''' <param name="dest">変換後項目情報クラス(COverTime)</param>
        ''' <returns>
        '''     変換後の項目情報を持つアイテム情報クラス(COverTime)。
        ''' </returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objSource As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim objRetOverTime As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV30OverTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV30Dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            objV30OverTime = DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objSource, objV30Dest)
            ' Overtime follows the same two steps; the V30 overtime object from the previous line
            ' is the only link between the V23 and V40 forms.
            objRetOverTime = DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(objV30OverTime, dest)
            Return objRetOverTime
        End Function
#End Region

#End Region

    End Class
End Namespace
