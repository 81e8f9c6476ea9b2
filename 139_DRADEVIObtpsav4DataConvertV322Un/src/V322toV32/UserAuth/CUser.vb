' Converts V3.2.2 user-authentication data into V3.2: users, authentication user settings, and
' type and size counters. Every method is two static calls, the same-named V322toV40 CUser method
' and then the V40toV32 one, with no shared state. The first call never sees the caller's
' destination, because it is passed Nothing. Collection moves first convert the entire source list
' to V4.0.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV32.UserAuth
    ''' <summary>
    ''' V3.2.2 data reaches V3.2 through V4.0: the V322toV40 step, then the V40toV32 step of DataConvertV40.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection( ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            ' sourceList is read only by the first call; the second call builds the returned V3.2
            ' collection from the V4.0 list.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection( ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' All source entries go to V4.0 first. Placing them into destList from intStartIndex,
            ' and the count returned, are left to the second call, which receives destList ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' Because dest is ByVal, a destination the second call creates is visible to the
            ' caller only through the returned object.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef and forwarded directly, so whatever the second call assigns to it
            ' reaches the caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Both counter conversions follow the same pattern and pass Nothing to the first call.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
