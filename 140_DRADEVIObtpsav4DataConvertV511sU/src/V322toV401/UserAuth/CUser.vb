' Converts V322 user records to the V401 object model rather than V40. It delegates to the
' DataConvertV401 UnityToUnity V322toV401 UserAuth CUser class, not the V40 converter, so changes
' there affect only V401 output. The methods mirror the V40 user converter: collections, single
' users, auth setting and counters. All of them pass arguments through unchanged and keep no
' state.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.UserAuth

Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection) As V401.Device.UserAuth.CUserInfoCollection
        Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.CreateCollection(sourceList))
    End Function
    ''' <summary>
    ''' destList is ByRef, so the caller's collection variable may be replaced. The integer result
    ''' is passed back as received.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As V401.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex))
    End Function
    ''' <summary>
    ''' dest is ByVal, so only the returned object reliably reflects the conversion if the delegated
    ''' call creates a new user object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CUserInfo, ByVal dest As V401.Device.UserAuth.CUserInfo) As V401.Device.UserAuth.CUserInfo
    Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.ConvertItem(source,dest))
    End Function
    ''' <summary>
    ''' Converts the auth parameter into its V401 type. dest is ByRef.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                           ByRef dest As V401.Device.UserAuth.Parameter.CAuthUserSetting) As V401.Device.UserAuth.Parameter.CAuthUserSetting
    Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest))
    End Function
    ''' <summary>
    ''' Converts the type counter into its V401 type. A replaced dest reaches the caller through
    ''' ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V401.Device.UserAuth.Parameter.CTypeCounter) As V401.Device.UserAuth.Parameter.CTypeCounter
    Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.ConvertTypeCounter(source, dest))
    End Function
    ''' <summary>
    ''' Converts the size counter into its V401 type, with ByRef dest, and returns the converted
    ''' object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V401.Device.UserAuth.Parameter.CSizeCounter) As V401.Device.UserAuth.Parameter.CSizeCounter
    Return (DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.UserAuth.CUser.ConvertSizeCounter(source, dest))
    End Function

End Class

End Namespace
