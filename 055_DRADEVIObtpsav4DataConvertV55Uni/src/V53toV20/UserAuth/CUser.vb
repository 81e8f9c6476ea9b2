' Converts V53 user records (the user-info collection, single users, the authentication user
' setting and its type and size counters) to the V20 types through the V53 to V30, V30 to V23 and
' V23 to V20 converters. The application option is given to the first stage only, on the
' collection, item and user-setting paths; the counter methods take none. Methods are shared and
' keep no state, and both collection paths build the full V23 collection before the last hop.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V53toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Theo Admin UserInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption _
                                                ) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' d1 is the V30 collection returned by the first stage, the only stage that receives
            ' oAppOption.
            Dim d1 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(d1)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(d2)
        End Function
        ''' <summary>
        ''' Theo Admin UserInfoCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption _
                                              ) As Integer
            Dim d1 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            ' Every user in sourceList is converted to V23 first; destList and intStartIndex reach
            ' only the final V23toV20 MoveCollection, whose Integer result is returned unchanged.
            d1 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(d1, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Theo Admin UserInfoCollection
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption _
                                           ) As v2.DataObject.Device.UserAuth.CUserInfo
            Dim t1 As v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            ' The inner stages get Nothing as their destination, so each intermediate user comes
            ' only from its return value; only the V53 to V30 stage is given the option.
            t1 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            ' Because dest is ByVal, a new object built by the final stage reaches the caller only
            ' through the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(t1, dest)
        End Function

        ''' <summary>
        ''' Theo Admin UserInfoCollection
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption _
                                                      ) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Here oAppOption is passed along with the empty V30 intermediate; the V30 to V23 and
            ' V23 to V20 stages are called without it.
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(s, d1, oAppOption)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(d1, d2)
            ' dest is ByRef and handed on as received, including when it is Nothing; no
            ' destination is created in this method.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(d2, dest)
        End Function
        ''' <summary>
        ''' Same three-hop chain as the user setting but with no application option; it calls the
        ''' CUser converters of each stage, not the CTrack members of the same name.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(s, d1)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(d1, d2)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(d2, dest)
        End Function
        ''' <summary>
        ''' Size counters follow the identical chain through the CUser members, and dest reaches the
        ''' final stage as given.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim s As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim d1 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            d1 = v4.DataConvertV55.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(s, d1)
            Dim d2 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            d2 = v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(d1, d2)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(d2, dest)
        End Function
    End Class
End Namespace
