' Converts weekly timer data from V3.0 to V2.0 in two hops through V2.3, covering the whole timer,
' its setting collection, and its lunch-time and over-time parameters. Every method first obtains
' a V2.3 object from the V3.0-to-V2.3 converter, then hands it to the same-named V2.3-to-V2.0
' method. ConvertItem, ConvertLunchTime and ConvertOverTime create an empty V2.0 target when the
' caller passes Nothing, so their second stage always receives an object. The other converters in
' this folder do not do this.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.Admin


  Public Class CWeeklyTimer


#Region "機能：CWeeklyTimer型をV3.0からV2へ変換 (IN:V3.0, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' CWeeklyTimer型をV3.0からV2.0へ変換します
    ''' </summary>
    ''' <param name="source">[IN]変換元</param>
    ''' <param name="dest">[OUT]変換先</param>
    ''' <returns>変換結果</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

      ' The intermediate V2.3 timer comes from the first stage called with a Nothing target; the
      ' caller never sees it.
      Dim source2 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
      Dim dest3 As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      If dest Is Nothing Then
        ' Because dest is ByRef, the caller's variable now references this new instance even
        ' before the second stage fills it.
        dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      ' dest3 is the second stage's return value, which need not be the same object as dest; the
      ' method returns dest3, not dest.
      dest3 = dest3V23.Admin.CWeeklyTimer.ConvertItem(source2, dest)

      Return dest3

    End Function
#End Region


    ''' <summary>
    ''' Neither stage receives a target collection here; each is called with only the previous
    ''' collection, so the caller gets whatever the second stage returns.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim source2 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim dest3 As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CWeeklyTimer.ConvertList(sourceList)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.Admin.CWeeklyTimer.ConvertList(source2)

      Return dest3

    End Function


    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

      Dim source2 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Dim dest3 As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
      'V2.3 is converted to V2.0. 
      If dest Is Nothing Then
        ' This uses the same Nothing guard as ConvertItem: through ByRef, the caller's lunch-time
        ' variable receives the new empty object handed to the second stage.
        dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If
      dest3 = dest3V23.Admin.CWeeklyTimer.ConvertLunchTime(source2, dest)

      Return dest3

    End Function


    Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

      Dim source2 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
      Dim dest3 As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
      'V2.3 is converted to V2.0. 
      If dest Is Nothing Then
        ' This is the same guard for the over-time parameter; a caller passing an existing object
        ' keeps that object as the second stage's target.
        dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
      End If
      dest3 = dest3V23.Admin.CWeeklyTimer.ConvertOverTime(source2, dest)

      Return dest3

    End Function

  End Class

End Namespace
