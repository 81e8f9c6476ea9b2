' Converts authenticated user records and their parameters from v2.3 to v3.1 by way of v3.0. Every
' method runs the v2.3-to-v3.0 converter and then feeds its result to the v3.0-to-v3.1 converter.
' The class keeps no shared state between calls.
Imports DBv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DBv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DBv31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Imports DVParameter31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V23toV31.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection( _
                ByVal sourceList As DBv23.CUserInfoCollection) As DBv31.CUserInfoCollection

            ' The v3.1 collection is built from the v3.0 intermediate, so anything the
            ' v2.3-to-v3.0 step leaves out is also missing from the result.
            Dim dest30 As DBv30.CUserInfoCollection = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.CreateCollection(dest30)
        End Function

        Public Shared Function MoveCollection( _
                ByVal sourceList As DBv23.CUserInfoCollection, _
                ByRef destList As DBv31.CUserInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' The intermediate v3.0 list is always newly created. The caller's destList, starting
            ' at intStartIndex, is touched only by the v3.0-to-v3.1 MoveCollection, whose integer
            ' result is returned as is.
            Dim dest30 As DBv30.CUserInfoCollection = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.MoveCollection(dest30, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As DBv23.CUserInfo, ByVal dest As DBv31.CUserInfo) As DBv31.CUserInfo
            Dim dest30 As DBv30.CUserInfo
            ' The first step receives Nothing and creates the v3.0 user itself. Because dest is
            ' ByVal, a replacement made by the second step is seen only through the return value.
            dest30 = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertItem(dest30, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DBv23.Parameter.CAuthUserSetting, ByRef dest As DVParameter31.CAuthUserSetting) As DVParameter31.CAuthUserSetting

            ' User setting and counter parameters pass through the same chain, with the caller's
            ' ByRef dest given only to the final step.
            Dim dest30 As DBv30.Parameter.CAuthUserSetting = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertAuthUserSetting(dest30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DBv23.Parameter.CTypeCounter, ByRef dest As DVParameter31.CTypeCounter) As DVParameter31.CTypeCounter

            Dim dest30 As DBv30.Parameter.CTypeCounter = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertTypeCounter(dest30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DBv23.Parameter.CSizeCounter, ByRef dest As DVParameter31.CSizeCounter) As DVParameter31.CSizeCounter

            Dim dest30 As DBv30.Parameter.CSizeCounter = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertSizeCounter(dest30, dest)
        End Function


    End Class
End Namespace
