' Converts user-authentication user data from V4.2 to V2.0: user info collections, single user
' entries, auth user settings, and type and size counters. Each method sends its input through the
' V4.2-to-V3.0 converter, then V3.0-to-V2.3, and finally the matching V2.3-to-V2.0 method, keeping
' each intermediate object only in a local variable. The shape mirrors the track converter, but
' every stage calls the CUser converters.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V42toV20.UserAuth
Public Class CUser

#Region " CUserInfoCollection "

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV2.Device.UserAuth.CUserInfoCollection

        ' The V4.2 list is converted to V3.0 first, then to V2.3, before the V2.0 collection is
        ' created from it.
        Dim source As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(source)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' Moving also starts by creating a fresh V2.3 collection from the whole of sourceList.
        ' Every source entry is therefore converted before anything is appended.
        Dim source As DataObjectV23.Device.UserAuth.CUserInfoCollection = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.CreateCollection(sourceList))
        ' The append position, the returned integer and any replacement of the ByRef destList all
        ' come from the V2.3-to-V2.0 MoveCollection.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(source, destList, intStartIndex)

    End Function

#End Region

#Region " CUserInfo "

    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV2.Device.UserAuth.CUserInfo) As DataObjectV2.Device.UserAuth.CUserInfo

        ' Nothing goes to the V3.0 and V2.3 stages, and dest only to the last. Because dest is
        ' ByVal, callers must take the returned object.
        Dim sourceV23 As DataObjectV23.Device.UserAuth.CUserInfo = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(sourceV23, dest)

    End Function

#End Region

#Region " CAuthUserSetting "
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting

        With source
            ' The auth user setting follows the same chain; the ByRef dest is forwarded only to
            ' the final V2.3-to-V2.0 call.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, dest)
        End With

    End Function
#End Region

#Region " CTypeCounter "
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter

        With source
            ' The counter conversion here goes through the CUser converters at each stage, not the
            ' CTrack ones, even though the parameter types match.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(sourceV23, dest)
        End With

    End Function

#End Region

#Region " CSizeCounter "
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter

        With source
            ' The size counter mirrors the type counter: two fresh intermediate stages, then the
            ' caller's dest at the end.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(sourceV23, dest)
        End With

    End Function

#End Region
End Class

End Namespace
