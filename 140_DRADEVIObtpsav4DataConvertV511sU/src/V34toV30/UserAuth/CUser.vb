
' Converts V34 user-authentication user data to the V30 model: user-info collections, single
' users, and the auth-user-setting, type-counter and size-counter parameters. Each method passes
' its arguments unchanged to the same-named DataConvertV34 V34toV30 converter and returns that
' result. No state is kept, so methods can be called in any order, and empty or Nothing input
' behaves as the delegate makes it.
Namespace V34toV30.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Only the source list goes in; the new V30 collection comes from the delegate.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Takes a ByRef destination and a start index and returns an Integer, all of whose meaning
        ''' is set by the delegate.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's reference cannot be swapped by this call. Only the
        ''' returned object and changes made to dest's members are visible afterwards.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ByRef dest: the caller's variable is replaced only if the delegate also takes it ByRef
        ''' and assigns it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Type-counter counterpart of ConvertAuthUserSetting, with the same ByRef handover.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Size-counter counterpart, again with dest handed on ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
