' Makes the V2.3-to-V3.0 user-authentication conversions available here. The authentication
' setting, track records and user records each have a class whose every method forwards its
' arguments unchanged to the same-named method in v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
' and returns that result, keeping no state between calls. The collection helpers come in two
' forms: CreateCollection returns a new V3.0 collection built from a V2.3 one, while
' MoveCollection works on the caller's ByRef destList from intStartIndex and returns an Integer
' from the callee. The per-record ConvertItem and parameter converters handle single objects.
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports KM = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV30.UserAuth

    Public Class CAuthSetting


        Public Shared Function ConvertItem(ByVal source As KOM.CAuthSetting, ByRef dest As KM.CAuthSetting) As KM.CAuthSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite its name, this converts one Active Directory domain info object, not a list;
        ''' dest is handed on ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As KOM.Parameter.CActiveDirectoryDomainInfo, ByRef dest As KM.Parameter.CActiveDirectoryDomainInfo) As KM.Parameter.CActiveDirectoryDomainInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As KOM.CTrackInfoCollection) As KM.CTrackInfoCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection the callee creates or replaces reaches the caller;
        ''' the callee alone decides what intStartIndex and the returned Integer mean.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As KOM.CTrackInfoCollection, ByRef destList As KM.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other converters, dest is taken ByVal, so even if the callee assigns a new
        ''' object to it, the caller's variable keeps its old reference; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KOM.CTrackInfo, ByVal dest As KM.CTrackInfo) As KM.CTrackInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As KOM.Parameter.CTrackSetting, ByRef dest As KM.Parameter.CTrackSetting) As KM.Parameter.CTrackSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As KOM.Parameter.CTypeCounter, ByRef dest As KM.Parameter.CTypeCounter) As KM.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As KOM.Parameter.CSizeCounter, ByRef dest As KM.Parameter.CSizeCounter) As KM.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class


    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As KOM.CUserInfoCollection) As KM.CUserInfoCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As KOM.CUserInfoCollection, ByRef destList As KM.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' As in CTrack.ConvertItem, dest is ByVal, so only the return value reliably carries the
        ''' converted user back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KOM.CUserInfo, ByVal dest As KM.CUserInfo) As KM.CUserInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As KOM.Parameter.CAuthUserSetting, ByRef dest As KM.Parameter.CAuthUserSetting) As KM.Parameter.CAuthUserSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As KOM.Parameter.CTypeCounter, ByRef dest As KM.Parameter.CTypeCounter) As KM.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As KOM.Parameter.CSizeCounter, ByRef dest As KM.Parameter.CSizeCounter) As KM.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
