#Region " Option & Import "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace V20toV42.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Forwards v2.0 user information, authenticated user settings and their type and size
        ''' counters to the same-named converters under
        ''' DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser, yielding v4.2 objects. A whole
        ''' collection can be built new or moved into an existing list from a start index, and
        ''' single items, settings and counters converted one at a time. Nothing is stored between
        ''' calls.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex pass through unchanged and the Integer comes straight from
        ''' the callee, so what the start index and the returned number mean is set by that callee.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is taken by value here, so the callee can change the object it refers to but cannot
        ''' replace the caller's variable; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV42.Device.UserAuth.CUserInfo) As v4.DataObjectV42.Device.UserAuth.CUserInfo
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Here and in the two counter converters dest is ByRef, so a new object assigned by the
        ''' callee reaches the caller.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV42.UnityToUnity.V20toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
