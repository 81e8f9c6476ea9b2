' Converts weekly timer data from DataObjectV23 to DataObjectV41: the timer itself, its setting
' collection, lunch time and overtime. Each method makes exactly one call to
' DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer and returns its result unchanged. This
' contrasts with the V23toV40 CWeeklyTimer, which goes through DataObjectV30. No state is shared
' and no call order is required.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV41.Admin

    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : Admin.CWeeklyTimer
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' アイテム情報クラスの新旧変換処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/09/28	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CWeeklyTimer

#Region "メソッド"

#Region "アイテム情報クラス変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アイテム情報クラス(CWeeklyTimer)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスアイテム情報クラス(CWeeklyTimer)</param>
        ''' <returns>
        '''     変換後のアイテム情報クラス(CWeeklyTimer)
        ''' </returns>
        ''' <remarks>
        '''     アイテム情報クラス(CWeeklyTimer)の新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objRetWTimer As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef here, so a replacement the delegate makes through a ByRef parameter of
            ' its own reaches the caller; this method never assigns dest itself.
            objRetWTimer = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
            Return objRetWTimer
        End Function

#Region "ウィークリータイマー変換"
        ''' <summary>
        '''     ウィークリータイマー変換を行います。
        ''' </summary>
        ''' <param name="source">変換前ウィークリータイマー</param>
        ''' <returns name="WeeklyTime">
        '''     変換後のウィークリータイマークラス
        ''' </returns>
        ''' <remarks>
        '''     ウィークリータイマー変換処理に処理を渡し、アップデートされたデータの取得
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objRetTimeSet As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection form takes no dest; the delegate produces the DataObjectV41
            ' collection that is returned.
            objRetTimeSet = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertList(source)
            Return objRetTimeSet
        End Function
#End Region

#Region "昼休み時間"
        ''' <summary>
        '''    昼休み時間の新旧変換処理を行います。
        ''' </summary>
        ''' <param name="source">変換前項目情報クラス</param>
        ''' <returns>
        ''' 変換後の項目情報を持つアイテム情報クラス(CLunchTime)。
        ''' </returns>
        ''' <remarks>
        ''' アイテム情報クラスの新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Despite its name, this local holds the converted CLunchTime, not an overtime value.
            Dim objRetOverTime As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' source and dest go to the delegate's ConvertLunchTime in a single step, with no
            ' DataObjectV30 stage.
            objRetOverTime = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
            Return objRetOverTime
        End Function
#End Region

#Region "残業時間"
        ''' <summary>
        '''    残業時間の新旧変換処理を行います。
        ''' </summary>
        ''' <param name="source">変換前項目情報クラス(COverTime)</param>
        ''' <returns>
        '''     変換後の項目情報を持つアイテム情報クラス(COverTime)。
        ''' </returns>
        ''' <remarks>
        '''     アイテム情報クラスの新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objRetOverTime As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is handled the same way: one delegated call with the caller's dest, and its
            ' result is returned as is.
            objRetOverTime = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
            Return objRetOverTime
        End Function
#End Region
#End Region


#End Region


    End Class
End Namespace
