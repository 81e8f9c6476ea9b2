' Forwards V23-to-V30 user authentication conversion in three groups: authentication settings with
' Active Directory domain info, track records with their settings and counters, and user records
' with their settings and counters. Each method hands its arguments to the same-named method under
' v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth, so handling of Nothing, empty collections or
' bad data is decided there. CreateCollection returns a new v3 collection built from a v2 one.
' MoveCollection instead takes a caller-supplied ByRef destination collection and a start index,
' and returns the delegate's Integer result.
Namespace V23toV30.UserAuth

    ''' <summary>
    ''' Convert AuthSetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and is passed on as the same variable, so a reassignment made through a
        ''' ByRef delegate parameter reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Takes and returns a single CActiveDirectoryDomainInfo rather than a collection type;
        ''' source and dest pass through as in ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function


    End Class

    ''' <summary>
    ''' Convert Track
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' No destination is supplied; the new v3 CTrackInfoCollection comes entirely from the
        ''' delegate.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' intStartIndex passes through untouched, and the meaning of the returned Integer is
        ''' defined by the v3 converter.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is ByVal here, unlike the parameter converters below, so the caller's variable can
        ''' never be replaced; only the return value carries a new object back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function
        ''' <summary>
        ''' The two counter converters here take the same types as those in CUser but call CTrack's
        ''' own versions, not CUser's.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class

    ''' <summary>
    ''' Convert User
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Mirrors CTrack.CreateCollection for user records, building a v3 CUserInfoCollection
        ''' through the delegate from the v2 list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function
        ''' <summary>
        ''' As in CTrack, the start index and the ByRef destination list go straight through, and
        ''' the Integer comes from the delegate.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is ByVal, so only the returned v3 CUserInfo can bring a replacement object back to
        ''' the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function
        ''' <summary>
        ''' Routes to CUser's counter converter rather than CTrack's, even though the v2 and v3
        ''' types are identical.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
