' Converts V69 user records, user collections, per-user auth settings, and type and size counters
' to V23 by way of V30. The app option matters only in the first stage. The collection, item and
' auth-setting methods pass it to the V69-to-V30 converter, and the V30-to-V23 converters never
' receive it. The counter methods take no option. Every method passes Nothing as the V30
' destination, so the caller's destination is seen only by the final step.
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports T_Plugin_APP = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V69toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As T_V69.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As T_Plugin_APP.CAppOption) As T_V23.Device.UserAuth.CUserInfoCollection
            Dim V30lst As T_V30.Device.UserAuth.CUserInfoCollection
            ' oAppOption shapes the V30 collection. The V23 collection is then built from that V30
            ' data alone.
            V30lst = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V30lst)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As T_V69.Device.UserAuth.CUserInfoCollection, ByRef destList As T_V23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As T_Plugin_APP.CAppOption) As Integer
            Dim V30lst As T_V30.Device.UserAuth.CUserInfoCollection
            ' Converts all of sourceList to V30 before moving. It then returns the integer the
            ' V30-to-V23 move yields, with destList passed ByRef straight to that move.
            V30lst = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(V30lst, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, so the caller's variable keeps its object whatever the last stage
        ''' does. Callers should read the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As T_V69.Device.UserAuth.CUserInfo, ByVal dest As T_V23.Device.UserAuth.CUserInfo, ByVal oAppOption As T_Plugin_APP.CAppOption) As T_V23.Device.UserAuth.CUserInfo
            Dim V30l As T_V30.Device.UserAuth.CUserInfo = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V30l, dest)
        End Function

        ''' <summary>
        ''' Works like ConvertItem, but dest is ByRef, so the V30-to-V23 step can hand a new object
        ''' back to the caller.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As T_V69.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As T_V23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As T_Plugin_APP.CAppOption) As T_V23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim C As T_V69.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim V30l As T_V30.Device.UserAuth.Parameter.CAuthUserSetting = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertAuthUserSetting(C, Nothing, oAppOption)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V30l, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As T_V69.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As T_V23.Device.UserAuth.Parameter.CTypeCounter) As T_V23.Device.UserAuth.Parameter.CTypeCounter
            Dim C As T_V69.Device.UserAuth.Parameter.CTypeCounter = source
            ' Uses the CUser converters at both stages, not the CTrack ones, even though the V69
            ' parameter type is the same as in CTrack.
            Dim V30l As T_V30.Device.UserAuth.Parameter.CTypeCounter = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertTypeCounter(C, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V30l, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As T_V69.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As T_V23.Device.UserAuth.Parameter.CSizeCounter) As T_V23.Device.UserAuth.Parameter.CSizeCounter
            Dim C As T_V69.Device.UserAuth.Parameter.CSizeCounter = source
            ' Size counters follow the same route through the CUser converters and take no app
            ' option.
            Dim V30l As T_V30.Device.UserAuth.Parameter.CSizeCounter = C_V69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertSizeCounter(C, Nothing)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V30l, dest)
        End Function

    End Class
End Namespace
