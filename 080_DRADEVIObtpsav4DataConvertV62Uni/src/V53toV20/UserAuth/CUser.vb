' Converts V53 user records, user collections, authenticated-user settings and their type and size
' counters to v2 types. Each method chains the V53→V30, V30→V23 and V23→V20 converters, passing
' each hop's result to the next and giving the caller's destination only to the last hop. The
' user, collection and setting conversions need a CAppOption, and only the first hop consumes it.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV20.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
    End Function
    ''' <summary>
    ''' Intermediate collections come from CreateCollection, with oAppOption given to the V53→V30
    ''' step. The final V23→V20 MoveCollection receives destList and intStartIndex, and its integer
    ''' is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
                      destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal, so the caller should use the returned object rather than expect its own
    ''' variable to change.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)

    End Function

    ''' <summary>
    ''' Unlike the user and setting converters, counters go through the chain without a CAppOption,
    ''' and the intermediate hops get Nothing as destination.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
