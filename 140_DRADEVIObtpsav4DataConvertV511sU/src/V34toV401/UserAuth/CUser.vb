' Converts V34 user records, authenticated-user settings and type and size counters into V401
' objects. Each function passes its arguments straight to the same-named method of
' DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser and returns what that method returns. With
' only Shared members and no fields, the class keeps no state between calls. CreateCollection
' yields a new V401 collection, and MoveCollection fills a caller-held destList using
' intStartIndex.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth

Namespace V34toV401.UserAuth

Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) As DataObjectV401.Device.UserAuth.CUserInfoCollection

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' The Integer result comes straight from the delegated MoveCollection. destList being ByRef
    ''' lets that method swap the caller's collection object.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike ConvertAuthUserSetting and the counter functions. A reassignment
    ''' inside the delegated method therefore cannot reach the caller's variable, and the return
    ''' value is the converted object to use.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.ConvertItem(source, dest)

    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    '管理者モード制約に伴う追加
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

        ' Same forwarding as the CTrack counter converters, but routed to the CUser
        ' implementation. A change made there affects user conversion only.
        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    '管理者モード制約に伴う追加
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
