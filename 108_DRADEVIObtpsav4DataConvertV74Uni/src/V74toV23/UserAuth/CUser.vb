' Converts V74 user information, user collections, authenticated-user settings, and type and size
' counters into V23 objects in two steps. The first step is the V74-to-V30 converter in this
' project, and the second is the V30-to-V23 converter from the V30 conversion library. The
' application option object is needed only by the first step of the user-related conversions, and
' the counter methods take none. Intermediate V30 objects are created with Nothing as their
' destination and are not kept after the second step.
Imports V74UserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V74UserParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V23UserParam = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports V23Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.UserAuth
Public Class CUser

    ''' <summary>
    ''' V74 to V23 CUserInfoCollection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V74UserAuth.CUserInfoCollection, ByVal oAppOption As V23Plugin.CAppOption) As V23UserAuth.CUserInfoCollection

        ' oAppOption reaches only the V74-to-V30 stage. The V30-to-V23 stage builds the returned
        ' collection from the V30 collection alone.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V74toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

    End Function

    ''' <summary>
    ''' V74 to V23 MoveCollection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V74UserAuth.CUserInfoCollection, ByRef destList As V23UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As V23Plugin.CAppOption) As Integer

        ' The whole source is converted to a new V30 collection before anything is moved. The
        ' V30-to-V23 stage then moves items into destList beginning at intStartIndex, and its
        ' Integer result is passed back unchanged. Because destList is ByRef, that stage may also
        ' replace the caller's collection.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(V74toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V74 to V23 ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V74UserAuth.CUserInfo, ByVal dest As V23UserAuth.CUserInfo, ByVal oAppOption As V23Plugin.CAppOption) As V23UserAuth.CUserInfo

        ' dest is ByVal here, unlike in ConvertAuthUserSetting. If the final stage swaps in a new
        ' object, the caller sees it only through the return value.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V74toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)

    End Function


    ''' <summary>
    ''' V74 to V23 AuthUserSetting
    ''' </summary>
    ''' <param name="source">V74DeviceParameterAuthUserSetting</param>
    ''' <param name="dest">V23DeviceParameterAuthUserSetting</param>
    ''' <returns>V23DeviceParameterAuthUserSetting or Error</returns>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V74UserParam.CAuthUserSetting, ByRef dest As V23UserParam.CAuthUserSetting, ByVal oAppOption As V23Plugin.CAppOption) As V23UserParam.CAuthUserSetting

        ' Uses the same two-step chain, with the caller's ByRef dest handed to the V30-to-V23
        ' stage.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V74toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)

    End Function


    ''' <summary>
    ''' V74 to V23 TypeCounter
    ''' </summary>
    ''' <param name="source">V74DeviceParameterTypeCounter</param>
    ''' <param name="dest">V23DeviceParameterTypeCounter</param>
    ''' <returns>V23DeviceParameterTypeCounter or Error</returns>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V74UserParam.CTypeCounter, ByRef dest As V23UserParam.CTypeCounter) As V23UserParam.CTypeCounter

        ' Counters need no application option. As in the other methods, Nothing is the destination
        ' of the V30 stage.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V74toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

    End Function

    ''' <summary>
    ''' V74 to V23 SizeCounter
    ''' </summary>
    ''' <param name="source">V74DeviceParameterSizeCounter</param>
    ''' <param name="dest">V23DeviceParameterSizeCounter</param>
    ''' <returns>V23DeviceParameterSizeCounter or Error</returns>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V74UserParam.CSizeCounter, ByRef dest As V23UserParam.CSizeCounter) As V23UserParam.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter, and only the final stage sees the
        ' caller's dest.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V74toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

    End Function
End Class
End Namespace
