' Exposes the V30-to-V41 user-authentication conversions through three classes: authentication
' settings, CTrack records and CUser records. Every public method passes its arguments unchanged
' to the same-named method of the matching class under
' DataConvertV41.UnityToUnity.V30toV41.UserAuth and returns that result. All conversion logic and
' any call-order rules therefore live in those classes. None of these classes holds fields, so
' nothing is shared between calls.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V30toV41.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef here. Whether the caller's variable is replaced depends on the signature of
    ''' the delegated method, so callers should read the returned object rather than count on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' The overloads differ only in their argument lists. This two-argument form returns the
    ''' domain-info type, while the one-argument forms below return a CAuthenticationServerInfo.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function

    ''' <summary>
    ''' Takes only a source and yields a V41 authentication-server entry from a V30 server setting,
    ''' so the result is reachable only through the return value.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertList(source)
    End Function

    ''' <summary>
    ''' Has the same source type as the two-argument ConvertList above. Overload resolution picks
    ''' this form only because no dest is supplied, and it returns the server-info type rather than
    ''' domain info.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertList(source)
    End Function

    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Else
        End Select
    End Sub

End Class

''' <summary>
''' CTrack and CUser have matching member sets, but each forwards to its own DataConvertV41 class. A
''' change to one class's delegation needs the same check in the other.
''' </summary>
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' The Integer result comes back from the delegated MoveCollection unchanged. destList is
    ''' ByRef, so the caller's collection reference is what takes part in that call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the setting and counter converters, dest is ByVal here. If the delegated call builds
    ''' a new object, the caller's variable is not replaced, so callers must use the returned
    ''' CTrackInfo.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function

End Class

Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' The returned count comes straight from the delegated CUser.MoveCollection. intStartIndex is
    ''' forwarded without any check.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so callers must take the converted CUserInfo from the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Converts the per-user authentication parameters, taking dest ByRef like the counter
    ''' converters below.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
