' Converts V53 authenticated user data (user info collections, single users, the auth user
' setting, and type and size counters) to V23 by way of V30. Every method calls the V53toV30 CUser
' converter, imported as ProductAuth, with Nothing as the target. It then passes that V30 object
' and the caller's target to the v3 library's V30toV23 CUser converter and returns what that
' converter returns. Where a method takes an app option, the option goes only to the first stage,
' since none of the V30toV23 calls accept it.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports ProductAuth = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser

Imports i23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports i30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports ab = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ab2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports ast = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V53toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The user collection is converted in full to V30 before any V23 item exists, and the
            ' option shapes only that first conversion.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = ProductAuth.CreateCollection(sourceList, oAppOption)
            Dim item23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(item30)
            Return item23
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                      ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                      ByVal intStartIndex As Integer, _
                                      ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' MoveCollection also builds a full V30 collection first, using CreateCollection with
            ' the same option. It then lets the V30toV23 MoveCollection put the users into
            ' destList starting at intStartIndex and returns the count that call gives back.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = ProductAuth.CreateCollection(sourceList, oAppOption)
            Dim intCnt As Integer = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(item30, destList, intStartIndex)
            Return intCnt
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, unlike in the setting and counter methods, so a target replaced
            ' by the second stage reaches the caller only through the returned CUserInfo.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = ProductAuth.ConvertItem(source, Nothing, oAppOption)
            Dim item23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(item30, dest)
            Return item23
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' Among the setting and counter methods, this is the only one whose first stage also
            ' takes the app option.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = ProductAuth.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(item30, dest)
            Return item20
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Counters need no option; since only item30 is handed on, the value reaching V23 is
            ' whatever survives the V30 counter type.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = ProductAuth.ConvertTypeCounter(source, Nothing)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(item30, dest)
            Return item20
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter follows the same two calls, and the caller's dest is used only by
            ' the second.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = ProductAuth.ConvertSizeCounter(source, Nothing)
            Dim item20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(item30, dest)
            Return item20
        End Function
    End Class
End Namespace
