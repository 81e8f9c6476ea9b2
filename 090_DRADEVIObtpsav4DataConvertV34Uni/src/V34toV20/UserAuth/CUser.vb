' Converts V3.4 user management data to V2.0. This covers the user info collection, single user
' entries, and the authentication user setting with its type and size counters. Each method pipes
' its input through three converters in order, V3.4 to V3.0, V3.0 to V2.3 and V2.3 to V2.0, and
' returns the last result. The class holds no fields, so its methods depend on no call order.
Option Strict On
Option Explicit On 

Namespace V34toV20.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) _
        As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The nested calls run inside out: the V3.4 collection becomes V3.0, that becomes
            ' V2.3, and the V2.3 collection is converted to V2.0 on the next line.
            v23 = V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))

            CreateCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v23)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) _
        As Integer
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The CreateCollection chain is reused to build a fresh V2.3 collection from the whole
            ' source before anything touches destList.
            v23 = V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))
            ' Only this final step sees destList and intStartIndex, and the Integer it returns is
            ' passed back to the caller as it is.
            MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v23, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) _
        As v2.DataObject.Device.UserAuth.CUserInfo
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfo
            v23 = V30toV23.UserAuth.CUser.ConvertItem(V34toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' dest is ByVal here, while the setting and counter converters below take it ByRef. If
            ' the final step reassigns its destination, the caller's variable keeps the old
            ' reference, so the return value is the one to use.
            ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v23, dest)
        End Function

#Region " ユーザー管理データ設定(TypeCounter, SizeCounter)変換 "

        ''' <summary>
        ''' CAuthUserSetting⇒CAuthUserSetting変換
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
        As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' Both intermediate conversions get Nothing as their destination, so the caller's dest
            ' takes part only in the final V2.3 to V2.0 step.
            v23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            ConvertAuthUserSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23, dest)
        End Function

        ''' <summary>
        ''' CTypeCounter⇒CTypeCounter変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
        As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            v23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(V34toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

            ConvertTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23, dest)
        End Function

        ''' <summary>
        ''' CSizeCounter⇒CSizeCounter変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
        As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            v23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(V34toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

            ConvertSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23, dest)
        End Function

#End Region

    End Class
End Namespace
