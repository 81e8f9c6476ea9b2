' Converts V53 user records to the V2 model: user-info collections, single users, the
' authentication user setting, and the type and size counters. Each method runs the V53-to-V30,
' V30-to-V23 and V23-to-V20 converters in order, with intermediate results held only in locals.
' The collection, user and user-setting paths take application options and pass them only to the
' first stage. The counter paths take none. The class holds no fields, so the methods may be used
' in any order.
Imports V2PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V2UserAuthParameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V2Common = DRADEVIO.bt.psa.v2.DataObject.Device.Common

Imports V53UserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V30UserAuthParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports V23UserAuthParameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.UserAuth
Imports V30ConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth
Imports V23ConvertV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V53toV20.UserAuth
Public Class CUser
    '------------------------------------------------------------------------------------------
    ' CUser
    '------------------------------------------------------------------------------------------

    ' CUserInfoCollection： CreateCollection
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, _
                                            ByVal oAppOption As V2PluginInterface.AppOption.CAppOption _
                                            ) As V2UserAuth.CUserInfoCollection

        ' oAppOption is consumed by the V53-to-V30 stage alone. The V30-to-V23 and V23-to-V20
        ' collection converters take only the list.
        Dim s5 As V23UserAuth.CUserInfoCollection = V30ConvertV23.CUser.CreateCollection(V53ConvertV30.CUser.CreateCollection(sourceList, oAppOption))

        Return V23ConvertV20.CUser.CreateCollection(s5)

    End Function

    ' CUserInfoCollection： MoveCollection
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                          ByRef destList As V2UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As V2PluginInterface.AppOption.CAppOption _
                                          ) As Integer

        ' The list is fully converted to V23 first. The move into destList at intStartIndex
        ' happens only in the final stage, whose integer result is returned as is.
        Dim s5 As V23UserAuth.CUserInfoCollection = V30ConvertV23.CUser.CreateCollection(V53ConvertV30.CUser.CreateCollection(sourceList, oAppOption))

        Return V23ConvertV20.CUser.MoveCollection(s5, destList, intStartIndex)

    End Function

    ' CUserInfo
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As V2UserAuth.CUserInfo, _
                                       ByVal oAppOption As V2PluginInterface.AppOption.CAppOption _
                                       ) As V2UserAuth.CUserInfo

        ' Both intermediate conversions get Nothing as their destination. Since dest is ByVal, the
        ' caller's variable is not replaced by anything the final stage assigns, so use the
        ' returned object.
        Dim s4 As V23UserAuth.CUserInfo = V30ConvertV23.CUser.ConvertItem(V53ConvertV30.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

        Return V23ConvertV20.CUser.ConvertItem(s4, dest)

    End Function

    ' CAuthUserSetting
    Public Shared Function ConvertAuthUserSetting(ByVal source As V53UserAuthParameter.CAuthUserSetting, _
                                                  ByRef dest As V2UserAuthParameter.CAuthUserSetting, _
                                                  ByVal oAppOption As V2PluginInterface.AppOption.CAppOption _
                                                  ) As V2UserAuthParameter.CAuthUserSetting

        Dim s4 As V53UserAuthParameter.CAuthUserSetting = source
        ' The caller's ByRef dest skips the first two stages and goes straight to the V23-to-V20
        ' converter, with no Nothing check here.
        Dim s5 As V30UserAuthParameter.CAuthUserSetting = V53ConvertV30.CUser.ConvertAuthUserSetting(s4, Nothing, oAppOption)
        Dim s6 As V23UserAuthParameter.CAuthUserSetting = V30ConvertV23.CUser.ConvertAuthUserSetting(s5, Nothing)

        Return V23ConvertV20.CUser.ConvertAuthUserSetting(s6, dest)

    End Function

    ' CTypeCounter
    Public Shared Function ConvertTypeCounter(ByVal source As V53UserAuthParameter.CTypeCounter, _
                                              ByRef dest As V2UserAuthParameter.CTypeCounter _
                                              ) As V2UserAuthParameter.CTypeCounter

        Dim s4 As V53UserAuthParameter.CTypeCounter = source
        ' This uses the CUser counter converters at every stage, not the CTrack ones, even though
        ' they accept the same V53 and V2 parameter types. Which class is called decides which
        ' conversion runs.
        Dim s5 As V30UserAuthParameter.CTypeCounter = V53ConvertV30.CUser.ConvertTypeCounter(s4, Nothing)
        Dim s6 As V23UserAuthParameter.CTypeCounter = V30ConvertV23.CUser.ConvertTypeCounter(s5, Nothing)

        Return V23ConvertV20.CUser.ConvertTypeCounter(s6, dest)

    End Function

    ' CSizeCounter
    Public Shared Function ConvertSizeCounter(ByVal source As V53UserAuthParameter.CSizeCounter, _
                                              ByRef dest As V2UserAuthParameter.CSizeCounter _
                                              ) As V2UserAuthParameter.CSizeCounter

        Dim s4 As V53UserAuthParameter.CSizeCounter = source
        ' Size counters follow the same pattern: they pass through V30 and V23 with Nothing
        ' destinations, and dest is forwarded ByRef to the final stage.
        Dim s5 As V30UserAuthParameter.CSizeCounter = V53ConvertV30.CUser.ConvertSizeCounter(s4, Nothing)
        Dim s6 As V23UserAuthParameter.CSizeCounter = V30ConvertV23.CUser.ConvertSizeCounter(s5, Nothing)

        Return V23ConvertV20.CUser.ConvertSizeCounter(s6, dest)

    End Function

End Class
End Namespace
