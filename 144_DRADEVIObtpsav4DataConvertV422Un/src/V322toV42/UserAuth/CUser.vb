' Provides V322-to-V42 conversion of user records and their auth-user setting and counter
' parameters. Each method passes its arguments straight to the same-named CUser method in the
' DataConvertV42 UnityToUnity V322toV42 namespace and returns that result unmodified.
' CreateCollection produces a fresh V42 collection. MoveCollection works against a caller-supplied
' destination collection and a start index and returns the library's Integer. Nothing is stored
' between calls.
Namespace V322toV42.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection

        CreateCollection = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        MoveCollection = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is ByVal here, so any object the library swaps in for it stays inside this call. The
    ''' return value is what carries the converted user.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
                                   ByVal dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo

        ConvertItem = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' dest is ByRef, so a replacement assigned by the library is visible to the caller.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

        ConvertAuthUserSetting = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    ''' <summary>
    ''' These counter converters go to the library's CUser class. The identically typed methods in
    ''' CTrack go to its CTrack class instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ConvertTypeCounter = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ConvertSizeCounter = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
