
' Exposes the V30-to-V23 user authentication conversions under this namespace by passing each
' call, with its arguments unchanged, to the class of the same name in the v3 DataConvertV30
' library and returning that call's result. No state is kept here. Results, exceptions and any
' change made through a ByRef destination all come from the called library.
Namespace V30toV23.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new v2 user collection from the v3 list. All of the work is done by the
        ''' delegated call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is passed ByRef straight through, so the caller sees any change the called
        ''' method makes to it. The Integer returned is whatever that method reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' source is a v3 CUserInfo and dest a v2 one. The returned object comes from the delegated
        ''' call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the names, objV23AuthUserSetting holds the v3 DataObjectV30 source and
        ''' objV20AuthUserSetting the ByRef v2 DataObjectV23 destination.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV23AuthUserSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV20AuthUserSetting As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV23AuthUserSetting, objV20AuthUserSetting)
        End Function

        ''' <summary>
        ''' The same naming holds here: the first argument is the v3 source counter and the ByRef
        ''' second is the v2 destination.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV23UserTypeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef objV20UserTypeCounter As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV23UserTypeCounter, objV20UserTypeCounter)
        End Function

        ''' <summary>
        ''' Size counters follow the same pattern: v3 source first, ByRef v2 destination second.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV23UserSizeCounter As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef objV20UserSizeCounter As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV23UserSizeCounter, objV20UserSizeCounter)
        End Function

    End Class
End Namespace
