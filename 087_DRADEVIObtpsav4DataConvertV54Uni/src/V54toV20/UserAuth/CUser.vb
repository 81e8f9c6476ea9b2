' Converts user-auth user data from the Ver.5.4 model to the Ver.2.0 model through Ver.3.0 and
' Ver.2.3, by nesting three existing converters in each method. The CAppOption argument is given
' only to the first hop, Ver.5.4 to Ver.3.0. The later hops take no options, so anything the
' options affect is settled before Ver.2.3 data exists. The type and size counter methods take no
' options and use the CUser converters of each version. There is no shared state; every call works
' only on its arguments.
Imports myEXT = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports mySrcExt = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V54toV20.UserAuth
Public Class CUser

    ''' <summary>Ver.5.4のコレクションからVer.2.0のコレクションへの変換</summary>
    ''' <param name="sourceList">Ver.5.4のコレクション</param>
    ''' <param name="oAppOption">AppOption</param>
    ''' <returns>Ver.2.0のコレクション</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As myEXT.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption _
                                            ) As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' The Ver.3.0 collection is never stored; it exists only as the argument of the Ver.3.0 to
        ' Ver.2.3 call.
        Dim collectionV23 As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        collectionV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(collectionV23)
    End Function

    ''' <summary>Ver.5.4のコレクションをVer.2.0のコレクションへ移動</summary>
    ''' <param name="sourceList">Ver.5.4のコレクション</param>
    ''' <param name="destList">Ver.2.0のコレクション</param>
    ''' <param name="intStartIndex">移動を開始する配列インデックス</param>
    ''' <param name="oAppOption">AppOption</param>
    ''' <returns>移動した次の配列インデックス</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As myEXT.CUserInfoCollection, _
                                          ByRef destList As psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption _
                                          ) As Integer
        ' Conversion to Ver.2.3 happens in full before destList is touched, so a failure in the
        ' first two hops leaves destList as it was.
        Dim collectionV23 As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        collectionV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' destList is passed ByRef to the last stage, so a list that stage assigns reaches the
        ' caller. The returned index is the position after the last item moved and can be fed back
        ' as intStartIndex.
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(collectionV23, destList, intStartIndex)
    End Function

    ''' <summary>Ver.5.4のクラスをVer.2.0のクラスへ変換する</summary>
    ''' <param name="source">Ver.5.4のクラス</param>
    ''' <param name="dest">Ver.2.0のクラス</param>
    ''' <param name="oAppOption">AppOption</param>
    ''' <returns>Ver.2.0のクラス</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0</remarks>
    Public Shared Function ConvertItem(ByVal source As myEXT.CUserInfo, _
                                       ByVal dest As psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption _
                                       ) As psa.v2.DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal, so the caller only sees a replacement object through the return value,
        ' not through its own variable.
        Dim itemV23 As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        itemV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(itemV23, dest)
    End Function

    ''' <summary>AuthUserSettingのクラス</summary>
    ''' <param name="source">Ver.5.4のクラス</param>
    ''' <param name="dest">Ver.2.0のクラス</param>
    ''' <param name="oAppOption">AppOption</param>
    ''' <returns>Ver.2.0のクラス</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0</remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As mySrcExt.CAuthUserSetting, _
                                                  ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption _
                                                  ) As psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        ' Only the returned object and the ByRef dest carry the result; the Ver.2.3 setting is
        ' kept only until the last stage has read it.
        Dim itemV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        itemV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(itemV23, dest)
    End Function


    ''' <summary>変換を行います。UserCounter（TypeCounter)クラス</summary>
    ''' <param name="source">変換元オブジェクト CUserCounterコレクション</param>
    ''' <param name="dest">変換先オブジェクト CUserCounterコレクション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As mySrcExt.CTypeCounter, ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' Unlike the other CUser methods, this one takes no CAppOption, so no stage of the counter
        ' conversion depends on options.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(dataV23, dest)
    End Function

    ''' <summary>変換を行います。UserCounter（SizeCounter)クラス</summary>
    ''' <param name="source">変換元オブジェクト CUserCounterコレクション</param>
    ''' <param name="dest">変換先オブジェクト CUserCounterコレクション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks>Ver.5.4 => Ver.3.0 => Ver.2.3 => Ver.2.0 順で変換する。</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As mySrcExt.CSizeCounter, ByRef dest As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter follows the same three-hop order, with Nothing for the intermediate
        ' destinations and the caller's dest by reference at the end.
        Dim dataV23 As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Ver.5.4 => Ver.3.0 => Ver.2.3
        dataV23 = psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(psa.v4.DataConvertV54.UnityToUnity.V54toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        ' Ver.2.3 => Ver.2.0
        Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(dataV23, dest)
    End Function
End Class
End Namespace
