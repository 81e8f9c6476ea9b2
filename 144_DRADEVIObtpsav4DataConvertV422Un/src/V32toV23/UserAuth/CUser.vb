' Converts user data objects from the V32 data model down to V23 by routing every call through
' V30. Each method hands its source to the V32toV30 CUser converter and passes that V30 result to
' the matching V30toV23 CUser method. The V30 object is an intermediate local to the call, and no
' state is shared between calls. User collections, single user items and the auth user setting,
' type counter and size counter parameters all use this same pair of stages, so their behaviour is
' whatever those two stages do.
Namespace V32toV23.UserAuth
    Public Class CUser

        ''' <summary>
        ''' The full V30 collection is built before the V30toV23 stage produces the new V23
        ''' collection.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)

            CreateCollection = V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(tmp)

        End Function

        ''' <summary>
        ''' sourceList is only read, because the intermediate comes from CreateCollection. The use
        ''' of destList and intStartIndex and the returned Integer belong to the V30toV23
        ''' MoveCollection. destList is ByRef, so a replacement made there reaches the caller.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)

            MoveCollection = V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(tmp, destList, intStartIndex)

        End Function

        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Passing Nothing leaves it to the V32toV30 stage to supply the intermediate user
            ' item.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' dest is ByVal, so if the second stage assigns a new object to it the caller's
            ' variable is not changed; read the result from the return value.
            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(tmp, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef here and goes on to the second stage, so an object assigned to it there is
        ''' visible to the caller.
        ''' </summary>
        Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmp, dest)

        End Function

        Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' The intermediate starts from Nothing; the caller's dest is handed by reference to
            ' the V30toV23 stage.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tmp, dest)

        End Function

        Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-stage path as the other parameter conversions, with dest passed through by
            ' reference.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V4.DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tmp, dest)

        End Function

    End Class

End Namespace
