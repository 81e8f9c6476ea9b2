' Converts V322 user-information data to V23: user collections, single user entries, and the
' auth-user setting, type counter and size counter parameters. Each method first turns its input
' into the V40 form with a V322toV40 CUser converter, then hands that to the V40toV23 CUser
' converter, both from DataConvertV34 UnityToUnity. Nothing is cached between calls, and each V40
' object lives only for the call that made it.
Namespace V322toV23.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim result As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' No null or empty check is made here; the source list goes straight to the first
        ' converter, and its V40 result goes straight to the second.
        dest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList)
        result = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.CreateCollection(dest)
        Return result
    End Function
    ''' <summary>
    ''' Converts into a caller-owned V23 list from intStartIndex onward and returns the count
    ''' reported by the V40toV23 MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Int32) As Int32
        Dim listdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim listresult As Int32
        ' CreateCollection, not MoveCollection, is used for the first step, so a whole new V40
        ' list is built and only the final step uses the start index.
        listdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.CreateCollection(sourceList)
        listresult = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.MoveCollection(listdest, destList, intStartIndex)
        Return listresult
    End Function
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Passing Nothing lets the first converter provide the V40 user object. The caller's dest,
        ' taken ByVal, is handed only to the second step, whose returned object is the result.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertItem(source, Nothing)
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertItem(putsdest, dest)
        Return getdest
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting = source
        ' putsdest is explicitly Nothing when it is passed as the first step's target, so that
        ' step decides which V40 object comes back.
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertAuthUserSetting(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef in this method, so any new object the second step assigns to it becomes
        ' visible to the caller as well as being returned.
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertAuthUserSetting(putsdest, dest)

        Return getdest
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' This type counter always routes through the CUser converters of both steps, even though
        ' CTrack converts the same parameter types.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertTypeCounter(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertTypeCounter(putsdest, dest)

        Return getdest
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The size counter follows the same chain; the src local holds the same value as source
        ' and adds no conversion of its own.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CUser.ConvertSizeCounter(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CUser.ConvertSizeCounter(putsdest, dest)

        Return getdest
    End Function
End Class
End Namespace
