' Converts authenticated-user data from the 3.2 model to 2.0: user collections, single users,
' per-user settings, and type and size counters. Each method passes its input through the 3.2→3.0
' and 3.0→2.3 user converters and finishes with the 2.3→2.0 one. No field is read or set here, and
' the class keeps no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V32toV20.UserAuth
	Public Class CUser

        ''' <summary>
        ''' The collection returned by the 2.3→2.0 step is handed back directly; the source list is
        ''' used only by the first call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' All of sourceList is converted to 2.3 before anything is moved, and the 2.3→2.0
        ''' MoveCollection alone places entries into destList from intStartIndex and supplies the
        ''' returned integer.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
         ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
         ByVal intStartIndex As Integer) As Integer

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken ByVal, unlike in the setting and counter methods, so a replacement made by
        ''' the final converter is seen only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Only the final step sees dest; the two earlier ones are given Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tempSource, dest)
        End Function

        ''' <summary>
        ''' Type counter conversion follows the same order as the setting conversion above.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tempSource, dest)
        End Function

        ''' <summary>
        ''' Because dest is ByRef, the last converter can hand a new size counter back through the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tempSource, dest)
        End Function

    End Class

End Namespace
