' Gives V42 user information, with its authenticated-user settings and type and size counters, a
' conversion path into the V40 object model aliased as Vb. No function keeps state. Each one
' forwards its arguments to the same-named function of UnityToUnity's V42toV40 CUser class and
' returns that result as it comes, so behaviour on empty or null input is decided there.
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V42toV40.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As Vb.Device.UserAuth.CUserInfoCollection

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' destList is ByRef, so the delegated call can both fill and swap out the caller's collection;
    ''' the returned Integer is not altered here.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As Vb.Device.UserAuth.CUserInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is taken ByVal, so callers must use the return value, because a new object assigned to
    ''' dest inside the delegate is not seen outside.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                        ByVal dest As Vb.Device.UserAuth.CUserInfo) As Vb.Device.UserAuth.CUserInfo

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' This and the counter converters below take dest ByRef, letting the delegate hand back a
    ''' different instance through it as well as through the return value.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByRef dest As Vb.Device.UserAuth.Parameter.CAuthUserSetting) As Vb.Device.UserAuth.Parameter.CAuthUserSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As Vb.Device.UserAuth.Parameter.CTypeCounter) As Vb.Device.UserAuth.Parameter.CTypeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As Vb.Device.UserAuth.Parameter.CSizeCounter) As Vb.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
