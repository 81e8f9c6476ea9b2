' Converts user-authentication data from the v2.0 object model to v5.3 by chaining existing
' converters: v2.0 to v2.3, then v2.3 to v3.0, then v3.0 to v5.3. Only the last step receives the
' caller's destination and application option; the earlier steps get Nothing as their destination.
' The collection methods build a full intermediate v3.0 collection from the whole source list
' before the final step. MoveCollection hands its start index to that last step and returns its
' result as is: -1 at the element limit, otherwise the number processed. ConvertItem and
' ConvertAuthUserSetting then overwrite several function-limit flags on the converted result with
' the original v2.0 IsEnableOther flag, so that one flag decides them whatever the chain produced.
' The counter conversions pass straight through the chain.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V20toV53.UserAuth

''' <summary>
''' CUser
''' </summary>
''' <remarks>CUser変換クラス</remarks>
Public Class CUser

    ''' <summary>
    ''' リスト型オブジェクト生成関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection,  _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As DataObjectV53.Device.UserAuth.CUserInfoCollection

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(src32, oAppOption)

    End Function

    ''' <summary>
    ''' リスト型オブジェクト移動関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>-1=要素数上限、上記以外=処理した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(src32, destList, intStartIndex, oAppOption)

    End Function

    ''' <summary>
    ''' 個々のオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                                ByVal dest As CUserInfo, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        'v2.3 => v5.3
        Dim destTmp As CUserInfo = v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(src32, dest, oAppOption)

        'Scan to USB-Device, Copy,Print,Fax  => FunctionLimit.IsEnalbeOther 
        destTmp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' The flag is read from the untouched v2.0 source, not from the chained result, so the
        ' value the v5.3 converter gave this property is replaced. Both source.AuthUserSetting and
        ' destTmp.AuthUserSetting.FunctionLimit must be non-null here, or the access throws
        ' NullReferenceException.
        destTmp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destTmp.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' Every flag in this block takes the same value. For example, a source with IsEnableOther
        ' = False ends with all of them False, even if the v3.0 data had one of them True.
        destTmp.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        destTmp.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' This is the last overwrite, and no later step touches these flags. A new flag that
        ' should follow IsEnableOther has to be added here and in ConvertAuthUserSetting, because
        ' the two methods override independently.
        destTmp.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        ' The returned object is whatever the v5.3 converter returned, with the flags above
        ' overwritten. Whether it is the same instance as dest depends on that converter.
        Return destTmp

    End Function

    ''' <summary>
    ''' AuthUserSetting変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting( _
                                    ByVal source As _
 DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                    , ByRef dest As Param.CAuthUserSetting, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                   As Param.CAuthUserSetting

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

        'v2.3 => v5.3
        Dim destTmp As Param.CAuthUserSetting = v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(src32, dest, oAppOption)

        'Scan to USB-Device, Copy,Print,Fax  => FunctionLimit.IsEnalbeOther 
        destTmp.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ' This mirrors the block in ConvertItem but works on a bare AuthUserSetting, so
        ' source.FunctionLimit is read directly. Callers converting a whole user through
        ' ConvertItem do not pass through here.
        destTmp.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        destTmp.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        destTmp.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        destTmp.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        ' A null source.FunctionLimit, or a null FunctionLimit on the converted result, throws
        ' NullReferenceException at the first of these assignments.
        destTmp.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        ' The result carries these flags from the v2.0 source and the other settings from the
        ' chained conversion.
        Return destTmp

    End Function

    ''' <summary>
    ''' TypeCounter変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
                                          ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                          , ByRef dest As Param.CTypeCounter) _
                                    As Param.CTypeCounter

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(src32, dest)

    End Function

    ''' <summary>
    ''' SizeCounter変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
                                      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                      , ByRef dest As Param.CSizeCounter) _
                                   As Param.CSizeCounter

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(src32, dest)

    End Function

End Class
End Namespace
