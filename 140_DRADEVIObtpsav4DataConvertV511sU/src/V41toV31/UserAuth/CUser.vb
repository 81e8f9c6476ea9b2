' Converts v4.1 user-authentication user records to the v3.1 data objects by forwarding every
' call, with unchanged arguments, to the same-named shared method of
' UnityToUnity.V41toV31.UserAuth.CUser. Nothing is cached or validated here. Results, exceptions
' and handling of empty or Nothing input all come from that class. Whole lists go through
' CreateCollection or MoveCollection, a single user through ConvertItem, and the user's setting
' and counter sub-objects through the dedicated converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports blts = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Imports v3 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v31blts = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v41blts = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V41toV31.UserAuth
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) As v3.Device.UserAuth.CUserInfoCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.CreateCollection(sourceList)
    End Function
    ''' <summary>
    ''' destList is ByRef, so a list that the delegated call assigns to it becomes the caller's
    ''' list. The returned Integer comes straight from that call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                          ByRef destList As v3.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function
    ''' <summary>
    ''' Because dest is passed ByVal, a replacement object made by the delegated method is visible
    ''' to the caller only as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As v3.Device.UserAuth.CUserInfo) As v3.Device.UserAuth.CUserInfo

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' Because dest is ByRef, a new setting object assigned by the delegated method also replaces
    ''' the caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As Parameter.CAuthUserSetting, _
                                               ByRef dest As v3.Device.UserAuth.Parameter.CAuthUserSetting) As v3.Device.UserAuth.Parameter.CAuthUserSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    ''' The type counter is forwarded with the same ByRef behaviour as the setting converter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, _
                                              ByRef dest As v3.Device.UserAuth.Parameter.CTypeCounter) As v3.Device.UserAuth.Parameter.CTypeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function
    ''' <summary>
    ''' The size counter is forwarded with the same ByRef behaviour as the other counter converters.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, _
                                              ByRef dest As v3.Device.UserAuth.Parameter.CSizeCounter) As v3.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function
End Class
End Namespace
