' Converts user-auth user data from the v4 V50 model to the v2 V20 model: user lists, single
' users, the auth-user setting, and the type and size counters. Each method chains three
' converters: V50 to V30, V30 to V23, then V23 to V20. Each intermediate stage gets Nothing as its
' destination, so results flow forward only through return values. Where a method takes
' oAppOption, only the first stage (V50 to V30) receives it; the later stages never see it.
Option Strict On

Imports DRADEVIO.bt.psa.v2

Namespace V50toV20.UserAuth
    Public Class CUser

#Region " CreateCollection "

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' No destination list is involved here; the V20 collection returned is whatever the
            ' final CreateCollection produces.
            Dim tmpUserList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmpUserList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The intermediate lists come from CreateCollection. Only the last stage moves items
            ' into destList starting at intStartIndex, and its integer result is passed back
            ' unchanged.
            Dim tmpUserList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmpUserList, destList, intStartIndex)
        End Function

#End Region

#Region " ConvertItem "

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            ' dest is not given to the intermediate stages. Because it is ByVal here, a
            ' replacement object made by the final stage reaches the caller only through the
            ' return value.
            Dim tmpUserInfo As v2.DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmpUserInfo, dest)
        End Function

#End Region

#Region " ConvertParam "

        '20081117 ADD START
        '引数に dest を追加
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' The two earlier stages get Nothing, so the caller's dest takes part only in the
            ' V23-to-V20 step.
            Dim tmpAuthUserSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpAuthUserSetting, dest)
            '20081117 ADD END
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversions take no application option, so only source and dest affect
            ' their result.
            Dim tmpTypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpTypeCounter, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpSizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpSizeCounter, dest)
        End Function

#End Region

    End Class
End Namespace
