' Provides the v30-to-v42 conversions for user information: whole user collections, single user
' entries, and the authentication-user-setting, type-counter and size-counter parameters. Each
' method forwards its arguments unchanged to the same-named member of
' DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser and returns its result, so every mapping
' rule lives there. The class holds no state, checks no arguments and needs no call order. Its
' counter converters have the same signatures as those in the track class, but they route to the
' user-side delegate.
Namespace V30toV42.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' This method returns the collection the delegate builds from the v30 user list. It
            ' takes neither a destination list nor a start index.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is not range-checked here, and the Integer result comes straight from
            ' the delegate. destList is ByRef, so a replacement made below can reach the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
            ' dest is ByVal here, while the parameter converters take it ByRef. This call
            ' therefore never swaps the caller's reference, and the result arrives only as the
            ' return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert authentication user setting.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authentication user setting is converted by the delegate; dest is ByRef, and the
            ' result is also returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert type counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' The counter type here matches the one in the track converter, but this call goes to
            ' the user-side implementation.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is passed through unchanged, with no extra handling.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
