' Converts V2 user authentication data to V4.2.2: CUserInfo items and collections,
' CAuthUserSetting, CTypeCounter and CSizeCounter. It chains the V20toV23, V23toV30 and V30toV422
' UserAuth.CUser converters, innermost first, with Nothing as the destination at the two
' intermediate stages. ConvertItem and ConvertAuthUserSetting then post-process the chained
' result: the V2 FunctionLimit.IsEnableOther value is copied into six V4.2.2 FunctionLimit flags,
' overwriting whatever the chain put there. The collection methods run no post-processing from
' this class, and the class keeps no state between calls.
Option Strict On
Option Explicit On
Option Infer On
Namespace V20toV422.UserAuth
  Public Class CUser
#Region "UPGRADE V4.2.2"
    ''' <summary>CUserInfoCollectionをV4.2.2に変換</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
      ' The whole list passes through each stage's CreateCollection; this class's IsEnableOther
      ' copying is not applied on this path.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.CreateCollection( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
    End Function

    ''' <summary>CUserInfoCollectionをV4.2.2に変換</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                         , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection _
                                         , ByVal intStartIndex As Integer) As Integer
      ' All of sourceList is converted to V3.0 before intStartIndex is used; only the V30toV422
      ' MoveCollection sees destList and the start index, and its Integer result is returned as
      ' is. As with CreateCollection, this class does not set the six FunctionLimit flags here.
      Return DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.MoveCollection( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>CUserInfoをV4.2.2バージョンのCUserInfoに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
                                               , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo

      ' dest is ByVal, so the caller's variable is never replaced and the converted user is
      ' available only through the return value. Its AuthUserSetting and FunctionLimit must not be
      ' Nothing, or the lines below fail.
      Dim result As DataObjectV422.Device.UserAuth.CUserInfo = _
               DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertItem( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

      ' The V2 object has one IsEnableOther flag where V4.2.2 has six, and each of the six takes
      ' its value. For example, a disabled IsEnableOther in V2 leaves all six disabled in the
      ' result, even if the chain enabled some. These writes come after the chain, so they take
      ' precedence over whatever it set. The source's AuthUserSetting and FunctionLimit must not
      ' be Nothing.
      result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
      result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
      result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
      result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
      result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
      result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
      Return result
    End Function

    ''' <summary>CAuthUserSettingをV4.2.2バージョンのCAuthUserSettingに変換</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting

      ' Same chain at the setting level; the caller's dest reaches only the V30toV422 stage.
      Dim result As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting = _
               DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertAuthUserSetting( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
      ' Same one-to-six copy as in ConvertItem. Any change to how IsEnableOther maps, or any new
      ' flag, must be made in both places to keep item and setting conversions consistent.
      result.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
      result.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
      result.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
      result.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
      result.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
      result.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
      Return result
    End Function

    ''' <summary>CTypeCounterをV4.2.2バージョンのCTypeCounterに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                      , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
      ' CTypeCounter goes through each stage's CUser converter, not CTrack's, with Nothing as the
      ' intermediate destination.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertTypeCounter( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>CSizeCounterをV4.2.2バージョンのCSizeCounterに変換</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                      , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
      ' Same three-stage chain for CSizeCounter; no flag post-processing is done for counters.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertSizeCounter( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
#End Region
  End Class
End Namespace
