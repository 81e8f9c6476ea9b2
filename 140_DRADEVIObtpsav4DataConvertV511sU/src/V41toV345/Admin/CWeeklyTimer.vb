Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter


Namespace V41toV345.Admin
    ''' <summary>
    ''' WeeklyTimer情報の１アイテムCConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer情報の１アイテムCConvertする
        ''' </summary>
        ''' <param name="source">変換前WeeklyTimer情報インスタンス</param>
        ''' <param name="dest">All含む情報インスタンス</param>
        ''' <returns>変換後WeeklyTimer情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Whole-item conversion. dest is ByRef, so an instance the library assigns to it
            ' reaches the caller.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CWeeklyTimer.ConvertItem(source, dest)


        End Function

        ''' <summary>
        ''' WeeklyTimer 設定情報の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="sourceList">入力 WeeklyTimer:SettingCollection の情報</param>
        ''' <returns>変換後 CWeeklyTimerSetting List 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V41.CWeeklyTimerSettingCollection) As V345.CWeeklyTimerSettingCollection

            ' Converts the setting collection only. The aliases resolve to the Permanent.Parameter
            ' namespaces of 4.1 and 3.4.5.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' LunchTime の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 LunchTime の情報</param>
        ''' <param name="dest">変換後 CLunchTime 情報インスタンス</param>
        ''' <returns>変換後 CLunchTime 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V41.CLunchTime, ByRef dest As V345.CLunchTime) As V345.CLunchTime

            ' Converts the LunchTime part alone. It is kept ByRef like ConvertItem, so a replaced
            ' dest reaches the caller.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' OverTime の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 OverTime の情報</param>
        ''' <param name="dest">変換後 COverTime 情報インスタンス</param>
        ''' <returns>変換後 COverTime 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V41.COverTime, ByRef dest As V345.COverTime) As V345.COverTime

            ' OverTime counterpart of ConvertLunchTime, with the same ByRef rule for dest.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
