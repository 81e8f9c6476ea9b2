' Converts user records, settings and counters from V71 to V23 through V71→V30 and V30→V23 stages;
' the second stage comes from the DRADEVIO.bt.psa.v3.DataConvertV30 namespace. The application
' option object is used only by the V71→V30 stage. Every V30→V23 call receives data that is
' already converted, plus the caller's destination.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Namespace V71toV23.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As V71.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V23.CUserInfoCollection
        Return Conv30to23.UserAuth.CUser.CreateCollection(Conv71to30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As V71.CUserInfoCollection, ByRef destList As V23.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The V71 list becomes a full V30 collection, using oAppOption, before the V30→V23
        ' MoveCollection inserts it into destList from intStartIndex; its Integer result is
        ' returned as is.
        Return Conv30to23.UserAuth.CUser.MoveCollection(Conv71to30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Unlike the setting and counter methods, dest is ByVal here. If the final stage assigns a new
    ''' object to its parameter, the caller's variable does not change, so only the return value
    ''' carries the result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V71.CUserInfo, ByVal dest As V23.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V23.CUserInfo
        Return Conv30to23.UserAuth.CUser.ConvertItem(Conv71to30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
    End Function
    Public Shared Function ConvertAuthUserSetting(ByVal source As V71.Parameter.CAuthUserSetting, ByRef dest As V23.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V23.Parameter.CAuthUserSetting
        Return Conv30to23.UserAuth.CUser.ConvertAuthUserSetting(Conv71to30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
    End Function

    ''' <summary>
    ''' Neither stage of the counter conversions takes an application option, so none is passed
    ''' along.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V71.Parameter.CTypeCounter, ByRef dest As V23.Parameter.CTypeCounter) As V23.Parameter.CTypeCounter
        Return Conv30to23.UserAuth.CUser.ConvertTypeCounter(Conv71to30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As V71.Parameter.CSizeCounter, ByRef dest As V23.Parameter.CSizeCounter) As V23.Parameter.CSizeCounter
        Return Conv30to23.UserAuth.CUser.ConvertSizeCounter(Conv71to30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
