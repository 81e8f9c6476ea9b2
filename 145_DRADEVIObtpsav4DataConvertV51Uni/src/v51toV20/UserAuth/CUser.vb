' Converts V51 user records to V20: user info collections, single users, authentication user
' settings, and type and size counters. Each method chains the V51-to-V30, V30-to-V23 and
' V23-to-V20 converters, and each stage's output is the next stage's input. The collection, item
' and authentication user setting methods pass the application option object to the first stage
' only. The counter methods take no option object. No state is shared between calls.
Namespace v51toV20.UserAuth
    Public Class CUser
        '-----------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' to v23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))


            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(objV23)

        End Function

        ''' <summary>
        ''' The full source list is first converted to a V23 collection. Only then does the
        ''' V23-to-V20 MoveCollection use destList and intStartIndex, and its integer result is
        ''' returned. If either earlier stage throws, this method never reaches destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' to v23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(objV23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's own variable cannot be replaced. The two intermediate
        ''' stages get Nothing, only the V20 stage sees dest, and oAppOption reaches only the
        ''' V51-to-V30 call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(objV23, dest)
        End Function

        '-----------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' oAppOption is used only by the V51-to-V30 conversion. The returned object replaces
            ' the Nothing local and feeds the V30-to-V23 call.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertAuthUserSetting(source, objV30, oAppOption)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The V30-to-V23 stage takes no option argument, only the intermediate object.
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)
        End Function
        '-----------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Type counters use the CUser converters at each stage, which are distinct from the
            ' same-named CTrack ones. The returned intermediate, not the Nothing local, is what
            ' gets passed on.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertTypeCounter(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(objV23, dest)
        End Function
        '-----------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters follow the same chain. dest is not created here when it is Nothing and
            ' goes to the V23-to-V20 stage as passed.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.ConvertSizeCounter(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(objV23, dest)
        End Function

    End Class
End Namespace
