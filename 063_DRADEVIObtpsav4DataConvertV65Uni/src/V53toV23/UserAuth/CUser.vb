' Converts V53 user-authentication data to V23 through V30: the V53toV30 converter runs first and
' its V30 result goes to the V30toV23 converter. The data covers user records, their collections,
' auth-user settings, and type and size counters. The application options are given only to the
' first step, and the second step receives none, so any choice that depends on options is made
' while producing V30. The counter conversions take no options at all.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Namespace V53toV23.UserAuth
Public Class CUser
#Region "CreateCollection"

    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
    End Function

    ''' <summary>
    ''' Converts all of sourceList, with the options applied, into a new V30 collection. It then
    ''' moves that collection into destList from intStartIndex and returns the result of the
    ''' V30toV23 MoveCollection.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' dest is ByVal here, so a destination created or replaced by the second step reaches the
    ''' caller only through the return value. The intermediate V30 object starts from Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)
    End Function
    ''' <summary>
    ''' dest is ByRef, which lets the V30toV23 step pass a replaced settings object back through the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

    End Function
#End Region
End Class
End Namespace
