' Converts user records, user collections, auth user settings and counters from V52 to V23 through
' V30. The application option is used only by the V52-to-V30 converters for collections, items and
' auth user settings; the V30-to-V23 methods never receive it. The counter methods take no option
' at all.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    End Function
    ''' <summary>
    ''' MoveCollection first builds a complete V30 collection with the V52-to-V30 CreateCollection,
    ''' which is why oAppOption is needed here. The V30-to-V23 MoveCollection then places the items
    ''' into destList from intStartIndex, and its Integer result is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so a replacement object created by the second step is visible to the caller
    ''' only through the returned value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
    End Function
    ''' <summary>
    ''' oAppOption shapes only the V30 intermediate; the V23 result depends on it only through that
    ''' intermediate.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Size counters mirror ConvertTypeCounter: a V30 intermediate is built first, then converted
    ''' into the caller's ByRef dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
