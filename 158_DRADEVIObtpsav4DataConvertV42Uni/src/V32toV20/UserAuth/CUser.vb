' Converts V3.2 user data to V2.0: user info items and collections, authentication user settings,
' and type and size counters. Each function composes three step converters, V3.2 to V3.0, V3.0 to
' V2.3, then V2.3 to V2.0, evaluated innermost first. The intermediate steps get Nothing or no
' destination, so only the last step works with what the caller supplies. The structure matches
' CTrack, but every stage here uses the CUser step converters, and the methods share no state or
' call order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth


Namespace V32toV20.UserAuth
Public Class CUser

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

        ' The source is converted as a whole collection at each stage, so a V3.0 collection and a
        ' V2.3 collection are built before the V2.0 collection is returned.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)))

    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' Only the final stage is a move. The source is first made into a new V2.3 collection by
        ' two CreateCollection calls, then the V2.3-to-V2.0 MoveCollection receives destList and
        ' intStartIndex, and its Integer result is returned unchanged.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo

        ' dest is ByVal, so a replacement made by the final step cannot reach the caller's
        ' variable. The conversion result is carried by the return value.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        ' Authentication user settings take the same chain. The ByRef dest is forwarded to the
        ' last step only, so the caller's variable changes only if that step reassigns it.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Routed through the CUser step converters rather than the CTrack ones, even though CTrack
        ' has a ConvertTypeCounter with the same parameter types.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters go V3.2 to V3.0 to V2.3 with Nothing as the destination, then into dest at
        ' the V2.3-to-V2.0 step.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
