' Converts authenticated-user data from v2.3 to v3.0: user collections, single entries, and the
' auth-user-setting, type-counter and size-counter parameters. Each method forwards its arguments
' unchanged to v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser and returns the result. No
' state is held.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV30.UserAuth
Public Class CUser

#Region "Publicユôp"

    ''' <summary>
    ''' Returns a new v3.0 collection built from sourceList, whereas MoveCollection works on a
    ''' destList the caller supplies.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
    End Function
    ''' <summary>
    ''' Takes an existing destList ByRef and a start index and returns an Integer from the delegate;
    ''' the meaning of the index and of the returned number is defined there.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, unlike the ByRef dest of the parameter converters, so a reassignment inside
    ''' the delegate does not reach the caller's variable; use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    ''' Counter conversions go to CUser's delegate; CTrack has same-named methods for the same types
    ''' that go to CTrack's delegate instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function

#End Region


End Class
End Namespace
