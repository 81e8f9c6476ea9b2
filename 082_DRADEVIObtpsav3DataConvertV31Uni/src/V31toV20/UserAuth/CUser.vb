Namespace V31toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Returns the collection produced by the V2.3→V2.0 stage. The two earlier collections
        ''' exist only as arguments to the next stage.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The intermediate V3.0 and V2.3 collections are built with CreateCollection. Only the
        ''' final stage is a move: it takes destList and intStartIndex and supplies the Integer that
        ''' is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Because dest is ByVal, the caller's variable still refers to the same object after the
        ''' call. Take the converted user from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The first two steps are given Nothing as their destination, so the caller's dest is
        ''' involved only at the final V2.0 step.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
