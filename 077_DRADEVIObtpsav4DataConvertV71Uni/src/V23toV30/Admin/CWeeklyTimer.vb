' Exposes the v2.3-to-v3.0 conversions for weekly timer settings (the timer item, its setting
' collection, lunch time and overtime). Each call is forwarded unchanged to the same-named class
' in the v3 UnityToUnity.V23toV30 converter library. No state is kept and the methods are
' independent, so they can be called in any order. The KOBA alias names the v3.0
' Permanent.Parameter namespace and is used for the parameter-level types.
Imports KOBA = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting. _
  Permanent.Parameter

Namespace V23toV30.Admin
    ''' <summary>
    ''' Every member is Shared and the class holds no fields, so no instance is needed.
    ''' </summary>
    Public Class CWeeklyTimer


#Region "  Method(  CWeeklyTimer  )  "

        ''' <summary>
        ''' CWeeklyTimerの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver3.0)</param>
        ''' <returns>変換後アイテム(Ver3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
                Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The result comes entirely from the v3 converter. dest is handed on by reference, so
            ' any replacement the converter makes is visible to the caller as well as returned.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer. _
                    ConvertItem(source, dest)
        End Function

#End Region

#Region "  Method(  CWeeklyTimerSettingCollection  )  "

        ''' <summary>
        ''' Listの変換
        ''' </summary>
        ''' <param name="source">変換元リスト(Ver2.3)</param>
        ''' <returns>変換後リスト(Ver3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
                    Permanent.Parameter.CWeeklyTimerSettingCollection) As KOBA.CWeeklyTimerSettingCollection

            ' Unlike the item methods, this takes no destination. The returned collection is
            ' whatever the v3 converter builds from source.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                source)
        End Function
#End Region

#Region "  Method(  CLunchTime  )  "
        ''' <summary>
        ''' LunchTimeの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver3.0)</param>
        ''' <returns>変換後アイテム(Ver3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
            Permanent.Parameter.CLunchTime, ByRef dest As KOBA.CLunchTime) As KOBA.CLunchTime

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
#End Region

#Region "  Method(  COverTime  )  "
        ''' <summary>
        ''' OverTimeの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(Ver2.3)</param>
        ''' <param name="dest">変換先オブジェクト(Ver3.0)</param>
        ''' <returns>変換後アイテム(Ver3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
                Permanent.Parameter.COverTime, ByRef dest As KOBA.COverTime) As KOBA.COverTime

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
            source, dest)

        End Function
#End Region

    End Class
End Namespace
