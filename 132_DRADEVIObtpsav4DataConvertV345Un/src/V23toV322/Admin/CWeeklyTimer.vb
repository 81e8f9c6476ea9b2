' Converts V2.3 weekly timer settings into V3.2.2 types: the timer itself, its collection of
' weekly timer settings, and its lunch time and overtime parameters. Each conversion runs in two
' steps, first to the V4.0 model and then from V4.0 to V3.2.2. Each method pairs the V23toV40 and
' V40toV322 members of the same name. No state is kept between calls, so the methods can be used
' independently.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV322.Admin


    ''' <summary>
    ''' ConverterV2.3
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' [Static Method] Converter 
        ''' AdminSetting->Permanent->CWeeklyTimerの整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスト</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer


            Dim iu As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is given as the intermediate destination, so the V4.0 timer comes only from
            ' this call's return value.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' dest reaches only this second stage, and the method returns what the V40toV322
            ' converter returns.
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(iuv322, dest)
            Return iu


        End Function

        ''' <summary>
        ''' [Static Method] Converter 
        ''' AdminSetting->Permanent->Parameter->CWeeklyTimerSetting リスト の整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                                  ) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iu As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole collection is converted in one call per stage, with no destination object
            ' in either. The V3.2.2 collection returned here therefore comes from the second stage
            ' alone rather than from anything the caller supplies.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source)
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(iuv322)
            Return iu

        End Function

        ''' <summary>
        ''' [Static Method] Converter 
        ''' AdminSetting->Permanent->Parameter->CLunchTime の整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim iu As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same pattern as ConvertItem: Nothing for the V4.0 stage, then
            ' the caller's dest for the V3.2.2 stage.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(iuv322, dest)
            Return iu

        End Function

        ''' <summary>
        ''' [Static Method] Converter 
        ''' AdminSetting->Permanent->Parameter->COverTimer の整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim iu As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is converted the same way; the V40toV322 overtime converter receives dest,
            ' and its return value is the result.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(iuv322, dest)
            Return iu

        End Function


    End Class
End Namespace
