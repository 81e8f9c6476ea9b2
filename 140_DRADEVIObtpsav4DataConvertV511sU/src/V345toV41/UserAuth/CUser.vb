' Converts user records and their parameter objects from the V345 user-authentication data model
' to the V41 one. Each method passes its arguments unchanged to the like-named method of the CUser
' class under DataConvertV41.UnityToUnity and returns that result, so all conversion logic sits
' there. Callers may create a fresh collection, add into an existing one starting at a given
' index, or convert single user items, auth settings and counters.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V345toV41.UserAuth

''' <summary>
''' CUser
''' </summary>
Public Class CUser

    'CreateCollection
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    'MoveCollection
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
        ' destList is forwarded as the caller's own variable, so a replacement made by a delegate
        ' taking it by reference reaches the caller; the integer returned comes straight from the
        ' delegate.
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    'ConvertItem CUserInfo
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo
        ' dest is ByVal here, unlike the other converters, so only in-place changes or the
        ' returned object reach the caller, never a reassignment.
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    'ConvertItem CAuthUserSetting
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    'ConvertItem CTypeCounter
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    'ConvertItem CSizeCounter
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function

End Class

End Namespace
