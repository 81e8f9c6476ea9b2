' Converts user authentication data from the V53 model to the V23 model in two stages: V53toV30
' first, then V30toV23 on the intermediate result. The application option reaches only the first
' stage, because none of the V30toV23 calls here takes one. The counter conversions take no option
' at either stage. No state is shared between calls, and the V30 objects are discarded once each
' call returns.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V53toV23.UserAuth
    ''' <summary>
    ''' CUser
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection
            ' oAppOption is consumed while building the V30 collection. The V30toV23 stage
            ' receives only that converted collection.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                       ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                       ByVal oAppOption As AppOption.CAppOption) As Integer
            ' The source is converted into a new V30 collection first. Only then does V30toV23
            ' MoveCollection place it into destList from intStartIndex, and its Integer result is
            ' passed back unchanged.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, _
                                                    ByVal oAppOption As AppOption.CAppOption) As CUserInfo
            ' The V30 user is built from Nothing with the option applied. The caller's dest is
            ' used only when producing the V23 user.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
        End Function


        ''' <summary>
        ''' ConvertAuthUserSetting
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                               ByRef dest As CAuthUserSetting, _
                                                               ByVal oAppOption As AppOption.CAppOption) As CAuthUserSetting
            ' This is the same chain for the authentication user setting. The option influences
            ' only the V53toV30 step, and the ByRef dest is forwarded to the V30toV23 step.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                           ByRef dest As CTypeCounter) As CTypeCounter
            ' Counter conversions go through the CUser converters of both stages rather than
            ' CTrack's, and neither stage receives oAppOption.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                           ByRef dest As CSizeCounter) As CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
