' Republishes the V4.0-to-V2.3 user-auth conversions (authentication settings, track data and user
' data) under this assembly's V40toV23.UserAuth namespace. Every method is a one-line pass-through
' to the same-named class and method under DataConvertV40.UnityToUnity, forwarding arguments in
' order and returning the result unchanged. Behaviour on empty or Nothing input and the slot rules
' of MoveCollection are therefore those of that implementation. The wrappers share no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV23.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so an object the DataConvertV40 method assigns to it reaches the caller's
        ''' variable as well as the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the name, this takes and returns a single Active Directory domain info object,
        ''' not a list.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class

    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns the collection built by the DataConvertV40 method; this wrapper does no copying
        ''' or checking of its own.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The Integer result is passed back untouched from DataConvertV40, and because destList is
        ''' ByRef, a reassigned list reaches the caller.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection , ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection , ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the setting and counter converters. If DataConvertV40
        ''' reassigns it, the caller's variable does not change, so use the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The setting converter and the two counter converters below take dest ByRef and forward
        ''' it as is.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Mirrors CTrack.CreateCollection for user info; the result is whatever DataConvertV40
        ''' builds.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Same contract as CTrack.MoveCollection: destList and intStartIndex go through unchanged,
        ''' and the count comes back from DataConvertV40.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection , ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection , ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' As with CTrack.ConvertItem, dest is ByVal, so only the return value is certain to carry
        ''' the converted user.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' dest is ByRef, so an object DataConvertV40 assigns here is seen by the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' CUser has its own type and size counter converters, with the same parameter types as
        ''' CTrack's; they forward to CUser in DataConvertV40, not to CTrack.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
