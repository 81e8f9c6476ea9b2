' Converts user information from V521 to V23: user-info collections, single users, the auth-user
' setting, and the type and size counters. Each method chains the V521toV30 converter with the
' matching V30toV23 converter through a V30 intermediate. Where a method takes oAppOption, it is
' passed only to the first stage, and the V30toV23 calls never see it. The methods hold no state
' and need no particular call order.
Namespace V521toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' The collection is fully converted to V30 using oAppOption before the V23 collection
            ' is built from it.
            Dim wColV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V521toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(wColV30))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The V30 CreateCollection step is used here, not a V30 move. V30toV23 MoveCollection
            ' then writes into destList starting at intStartIndex and returns its Integer result.
            Dim wColV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V521toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(wColV30, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CUserInfo _
                                           , ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo _
                                           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' dest is ByVal, so a new object made by the second stage reaches the caller only
            ' through the return value; the first stage is given Nothing as its target.
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = V521toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(wtmpV30, dest))
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' The V30 target starts as Nothing, so the first stage fills no existing object, and
            ' the caller's ByRef dest goes only to the second stage.
            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V521toV30.UserAuth.CUser.ConvertAuthUserSetting(source, wdestV30, oAppOption)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(wtmpV30, dest))
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' This follows the same two-stage pattern as the track converters' counters, but it is
            ' routed through the CUser converters of both stages.
            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V521toV30.UserAuth.CUser.ConvertTypeCounter(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(wtmpV30, dest))
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same path, and neither counter involves oAppOption.
            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V521toV30.UserAuth.CUser.ConvertSizeCounter(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(wtmpV30, dest))
        End Function

    End Class
End Namespace
