
' Converts V3.2 user-information records, collections of them, and their authentication settings
' and type and size counters to V3.1 types. Each member is one call to the V3.2 converter's
' same-named method, with the arguments in the same order and the result returned as is.
' Validation, null and empty handling and exceptions therefore all come from that target, and
' nothing is stored between calls.
Namespace V32toV31.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Only the source list goes in; the target produces the V3.1 collection that is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The target's Integer is returned unchanged, and intStartIndex is passed as given with no
        ''' range check here. destList is ByRef all the way, so any collection the target assigns to
        ''' it replaces the caller's.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is taken ByVal, so if the target swaps in a new object, the caller's variable still
        ''' points at the old one; read the returned object instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This method and the two counter methods pass the V3.1 object ByRef, so a replacement
        ''' made by the target is also visible in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV31AuthUserSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertAuthUserSetting(objV32AuthUserSetting, objV31AuthUserSetting)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31UserTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertTypeCounter(objV32UserTypeCounter, objV31UserTypeCounter)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31UserSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CUser.ConvertSizeCounter(objV32UserSizeCounter, objV31UserSizeCounter)
        End Function

    End Class
End Namespace
