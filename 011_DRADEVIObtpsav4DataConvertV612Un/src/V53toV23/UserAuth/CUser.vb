' Converts V53 user data into V23 form, always passing it through the V30 type. Each method calls
' a V53toV30 CUser method, feeds that V30 result to a V30toV23 CUser method and returns its
' result. Where a method takes a CAppOption, it reaches only the first step, because the V30toV23
' calls take no options; any behaviour that depends on options therefore has to live in the
' V53toV30 converter. The caller's destination is likewise given only to the second step.
Namespace V53toV23.UserAuth
Public Class CUser

#Region " Conversion "

    '--- Create collection  
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim userInfoV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        userInfoV30List = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(userInfoV30List)
    End Function

    '--- Move collection   
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim userInfoV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The first step uses CreateCollection, not a move, so a whole V30 collection is built
        ' from sourceList. destList and intStartIndex are then handed to the V30toV23
        ' MoveCollection, whose Integer result is returned as is.
        userInfoV30List = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(userInfoV30List, destList, intStartIndex)
    End Function

#Region "Return DataObjectV23.UserAuth.CUserInfo"

    '--- Convert item 
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        Dim userInfo30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' dest is ByVal in this method, so a replacement made by the second step does not reach
        ' the caller's variable; rely on the returned object. The first step gets Nothing as its
        ' destination.
        userInfo30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(userInfo30, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim userInfo30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' oAppOption is used here but not passed on to the V30toV23 ConvertAuthUserSetting. The
        ' caller's ByRef dest is passed only to that second call.
        userInfo30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(userInfo30, dest)
    End Function

    '--- Convert item 
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim userInfo30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Counter conversions take no CAppOption, so the option argument is absent from both
        ' steps. The V30 intermediate is requested with Nothing as destination.
        userInfo30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(userInfo30, dest)
    End Function

    '--- Convert item 
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim userInfo30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters use the same route as type counters, through the CUser converters rather
        ' than the CTrack ones.
        userInfo30 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(userInfo30, dest)
    End Function

#End Region

#End Region

End Class
End Namespace
