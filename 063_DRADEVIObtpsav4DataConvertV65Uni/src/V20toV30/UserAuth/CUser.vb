' Lifts v2 user-information data to the V30 object model: user info collections, single user
' infos, authenticated-user settings, and per-user type and size counters. Each shared method
' chains two converters. The v2.DataConvertV23 V20toV23 CUser member produces a V23 intermediate,
' and the v4.DataConvertV65 V23toV30 CUser member produces the V30 result from it, taking over the
' caller's destination or start index. The V23 objects exist only for the duration of one call.
Imports DRADEVIO.BT.PSA.v2.DataObject.Device

Namespace V20toV30.UserAuth
Public Class CUser
    ''' <summary>
    ''' The V23 collection built from sourceList is the sole input to the V23-to-V30
    ''' CreateCollection, whose result is returned as is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceListV23)
    End Function

    ''' <summary>
    ''' The full source list is first converted into a temporary V23 collection through
    ''' CreateCollection. The V23-to-V30 MoveCollection then receives it with destList and
    ''' intStartIndex, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceListV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Takes dest ByVal, so a replacement object assigned by the next step does not reach the
    ''' caller's variable; rely on the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
        Return V4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(oSourceV23, dest)
    End Function

    ''' <summary>
    ''' The V23 user setting is built with Nothing as its destination, so the caller's dest is
    ''' involved only in the V23-to-V30 step.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(oSourceV23, dest)
    End Function

    ''' <summary>
    ''' Shares parameter types with CTrack.ConvertTypeCounter but goes through the CUser converters
    ''' at both hops instead of the CTrack ones.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(oSourceV23, dest)
    End Function

    ''' <summary>
    ''' Routed through the CUser converters like ConvertTypeCounter, with dest forwarded ByRef to
    ''' the second hop.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(oSourceV23, dest)
    End Function
End Class
End Namespace
