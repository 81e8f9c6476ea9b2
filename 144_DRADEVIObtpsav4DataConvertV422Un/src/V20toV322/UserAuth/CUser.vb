'----2018/02/27----
Namespace V20toV322.UserAuth
    ''' <summary>
    ''' Converts v2 user information and its parameters into the V322 model. Every method passes
    ''' data through V20toV23, then V23toV40, then V40toV322. The innermost call runs first, and
    ''' each result feeds the next stage. The class is stateless, so calls need no particular order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Each stage builds its own collection from the previous one, and the collection from the
        ''' V40toV322 stage is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CuserinfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
            '----2015/10/28----
        End Function

        ''' <summary>
        ''' Intermediate collections come from CreateCollection in the first two stages. Only the
        ''' V40toV322 MoveCollection writes into destList starting at intStartIndex and returns the
        ''' integer the caller receives.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CuserinfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
            '----2015/10/28----
        End Function

        ''' <summary>
        ''' Because dest is ByVal, the caller's variable keeps its old reference even if the final
        ''' stage replaces dest. Rely on the return value. Both inner stages get Nothing as
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' Authenticated user settings go through the same chain, and the ByRef dest is handed only
        ''' to the last stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function

        ''' <summary>
        ''' Converts the user's type counter through the three stages, with Nothing as destination
        ''' for the inner two.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' The user's size counter follows the same path, and only the outermost stage can reassign
        ''' the caller's dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
    End Class
End Namespace
'----2018/02/27----
