' Converts authenticated-user data from the v2.0 model to v3.2.2 through the 2.3 and 4.0 models,
' one stage at a time. User collections and items go through a single nested expression, while the
' auth user setting and the type and size counters go through explicitly typed temporaries. Each
' method returns the result of the final 4.0 to 3.2.2 stage, and only that stage sees the caller's
' destination.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V20toV322.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' The calls run innermost first: the 2.0 list becomes a 2.3 collection, then a 4.0
            ' collection, then the 3.2.2 collection returned to the caller.
            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the final call gets destList and intStartIndex, and its Integer return is
            ' passed back unchanged.
            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Because dest is ByVal, no stage can replace the caller's reference, so callers should
        ''' read the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV322.Device.UserAuth.CUserInfo) As v4.DataObjectV322.Device.UserAuth.CUserInfo

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            ' objTemp1 holds the 2.3 form of the auth user setting. Passing it as the destination
            ' and then reassigning from the return keeps whatever object the stage produced.
            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' objTemp2 holds the 4.0 form, which is the type the 4.0 to 3.2.2 stage is called
            ' with.
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(objTemp1, objTemp2)

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(objTemp2, dest)

        End Function

        ''' <summary>
        ''' These counter methods call the CUser stage converters, not the CTrack ones, even though
        ''' their parameter types match those in CTrack.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(objTemp1, objTemp2)

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(objTemp2, dest)

        End Function

        ''' <summary>
        ''' Size counters follow the same three steps. An intermediate that comes back as Nothing is
        ''' passed to the next stage as is.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(objTemp1, objTemp2)

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(objTemp2, dest)

        End Function

    End Class

End Namespace
