' Converts user-authentication user records, user settings and their counters from V23 to V53 by
' chaining the V23toV30 converter into the V30toV53 converter, with one pair of calls per method
' and no state kept between calls. The V2 application option object is forwarded only to the
' second hop. It is taken only by the methods that convert users or user settings; the type and
' size counter converters neither take it nor pass it on.
Imports DRADEVIO.bt.psa
Namespace V23toV53.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function

        ''' <summary>
        ''' The entire source list is converted to a V30 collection first, whatever intStartIndex
        ''' is. That collection goes, with destList, intStartIndex and oAppOption, to the V30toV53
        ''' MoveCollection, whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the settings and counter converters, so an object
        ''' substituted by the second hop is visible to the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function


    End Class
End Namespace
