' Converts V23 user-authentication user data to V611 by going V23 to V30 and then V30 to V611,
' using existing converters for both hops. Where a method takes a CAppOption, it is passed only to
' the second hop, so application options affect only the V30 to V611 stage. No state is shared,
' and each call builds a V30 intermediate that is used once. Option Strict On makes the compiler
' reject implicit narrowing and late-bound conversions in this file.
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV611.UserAuth
    Public Class CUser
        ''' <summary>
        ''' The V23toV30 step takes only sourceList. oAppOption goes to the V30toV611 step, which
        ''' produces the returned V611 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function

        ''' <summary>
        ''' The whole sourceList is first converted into a new V30 collection. The V30toV611
        ''' converter then places items into destList starting at intStartIndex, using oAppOption.
        ''' Its Integer result is passed straight back. destList is ByRef, so a reference assigned
        ''' downstream replaces the caller's.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                           ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                           ByVal intStartIndex As Integer, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' The V30 intermediate is created with Nothing as its destination. dest is ByVal, so a
        ''' replacement object made by the V30toV611 step is visible to the caller only through the
        ''' return value. oAppOption is applied in that second step only.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' Same chain for the authentication user setting, with oAppOption applied only in the
        ''' V30toV611 step. The ByRef dest lets a reference assigned downstream reach the caller.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' The type counter conversion takes no application options, so neither hop receives
        ''' oAppOption.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The size counter conversion also takes no options and uses the same two-hop chain with a
        ''' ByRef destination.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
    'CUser
End Namespace
