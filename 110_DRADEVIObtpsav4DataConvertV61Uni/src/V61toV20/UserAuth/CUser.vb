' Converts V61 user authentication data to V20: user info collections, single users, per-user
' authentication settings, and the type and size counters. It uses three chained converters: V61
' to V30, V30 to V23, then V23 to V20. The CAppOption argument goes only to the first stage, the
' only converter here that takes it, and later stages see only the objects that stage produced.
' Each method builds its intermediates anew on every call and shares no state, and the caller's
' destination is used only at the last stage.
Option Explicit On
Option Strict On

Namespace V61toV20.UserAuth
 Public Class CUser

#Region "CreateCollection"

  ''' <summary>
  ''' CUserInfoCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CUserInfoCollection</param>
  ''' <returns>Destination CUserInfoCollection</returns>
  Public Shared Function CreateCollection( _
                  ByVal sourceList As _
                      DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

    ' The inner call runs first: V61 users become a V30 collection with oAppOption applied. That
    ' result is converted to V23, then to V20 by the final step.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
    tmp23 = V30toV23.UserAuth.CUser.CreateCollection(V61toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmp23)
  End Function

  ''' <summary>
  ''' Move CUserInfoCollection to new list
  ''' </summary>
  ''' <param name="sourceList">Source CUserInfoCollection</param>
  ''' <param name="destList">New CUserInfoCollection</param>
  ''' <param name="intStartIndex">Start index in new list</param>
  ''' <returns>Count of processed objects</returns>
  Public Shared Function MoveCollection( _
                  ByVal sourceList As _
                      DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                  ByRef destList As _
                      DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                  ByVal intStartIndex As Integer, _
                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
      ) As Integer

    ' The V61 to V23 work here matches CreateCollection and produces a full V23 collection; only
    ' the final step differs, moving instead of creating.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
    tmp23 = V30toV23.UserAuth.CUser.CreateCollection(V61toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    ' destList and intStartIndex reach only this stage, and the count it returns is passed back
    ' unchanged.
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmp23, destList, intStartIndex)
  End Function
#End Region

#Region "Convert"
  ''' <summary>
  ''' CUserInfo conversion
  ''' </summary>
  ''' <param name="source">Source CUserInfo</param>
  ''' <param name="dest">Destination CUserInfo</param>
  ''' <returns>Destination CUserInfo</returns>
  Public Shared Function ConvertItem( _
                ByVal source As _
                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo, _
                ByVal dest As _
                    DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

    ' dest is taken by value here, so the caller should use the returned object; reassigning dest
    ' inside this method would not reach the caller's variable.
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
    ' Read inside out: V61 to V30 runs with oAppOption and no destination, then V30 to V23 runs
    ' with no destination.
    tmp23 = V30toV23.UserAuth.CUser.ConvertItem(V61toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmp23, dest)
  End Function

  ''' <summary>
  ''' CAuthUserSetting conversion
  ''' </summary>
  ''' <param name="source">Source CAuthUserSetting</param>
  ''' <param name="dest">Destination CAuthUserSetting</param>
  ''' <returns>Destination CAuthUserSetting</returns>
  Public Shared Function ConvertAuthUserSetting( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

    ' oAppOption is passed only to this V30 stage; the V23 and V20 stages receive just the
    ' converted objects.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
    tmp30 = V61toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
    tmp23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmp23, dest)
  End Function

  ''' <summary>
  ''' CTypeCounter conversion
  ''' </summary>
  ''' <param name="source">Source CTypeCounter</param>
  ''' <param name="dest">Destination CTypeCounter</param>
  ''' <returns>Destination CTypeCounter</returns>
  Public Shared Function ConvertTypeCounter( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

    ' Counters here go through CUser's own converters at every stage, separate from the CTrack
    ' methods with the same signatures.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
    tmp30 = V61toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
    tmp23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmp23, dest)
  End Function

  ''' <summary>
  ''' CSizeCounter conversion
  ''' </summary>
  ''' <param name="source">Source CSizeCounter</param>
  ''' <param name="dest">Destination CSizeCounter</param>
  ''' <returns>Destination CSizeCounter</returns>
  Public Shared Function ConvertSizeCounter( _
              ByVal source As _
                  DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
              ByRef dest As _
                  DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

    ' Same three-step chain for size counters: the intermediate stages get Nothing as their
    ' destination, and only the last stage sees dest.
    Dim tmp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
    tmp30 = V61toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
    Dim tmp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
    tmp23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(tmp30, Nothing)
    Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmp23, dest)
  End Function
#End Region

End Class
End Namespace
