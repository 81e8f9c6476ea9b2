' Converts V23 user-authentication data (user lists, single users, auth-user settings and
' counters) to the V53 model by chaining the V23toV30 converter with the V30toV53 one; every
' method returns the second stage's result. The application option object goes only to the second
' stage, in the collection, user and auth-user-setting conversions. The V23toV30 calls never
' receive it, and the counter conversions take none at all. Nothing is shared between calls.
Namespace V23toV53.UserAuth

Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        Return V30toV53.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), _
                                                        oAppOption)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Like CreateCollection, this converts the entire source list to a new V30 collection
        ' before the second stage moves entries into destList from intStartIndex; the Integer
        ' result is passed back unchanged.
        Return V30toV53.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), _
                                                      destList, _
                                                      intStartIndex, _
                                                      oAppOption)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
        ' Nothing is given as the first stage's destination, so only the second stage is handed
        ' the caller's dest.
        Return V30toV53.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), _
                                                   dest, _
                                                   oAppOption)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

        ' The V30 setting built by the first stage is passed on with dest and oAppOption, and the
        ' setting returned comes from the second stage.
        Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        ' The counter conversions use the CUser converters of both stages, separate from the
        ' same-named ones in CTrack, and take no application option.
        Return V30toV53.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Return V30toV53.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

    End Function

End Class
End Namespace
