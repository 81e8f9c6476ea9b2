' Converts V401 user-authentication track and user data into the V31 object model by forwarding
' every call to the same-named class and method under
' DataConvertV401.UnityToUnity.V401toV31.UserAuth, where the field-by-field work is done. CTrack
' and CUser mirror each other. Each offers collection creation, collection moving, single-item
' conversion and its own setting conversion, plus type and size counter conversions. Neither class
' holds any state, so calls can be made in any order and repeated freely.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3
Namespace V401toV31.UserAuth
#Region "CTrack"
    ''' <summary>
    ''' The same tracking conversions as the V322 CTrack, but the targets are V31 types from the
    ''' syrivo.psa.v3 namespace. Every member forwards to DataConvertV401's V401toV31 CTrack.
    ''' </summary>
    Public Class CTrack
        '=====================================
        '変換元：なし
        '変換先：なし
        '=====================================
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV31.Device.UserAuth.CTrackInfoCollection
            ' The result is whatever collection the delegated CreateCollection builds from
            ' sourceList. Nothing is checked here, so an empty or Nothing list reaches the
            ' delegated method unchanged.
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this writes into an existing destination starting at
        ''' intStartIndex. Because destList is ByRef, the delegated method may point the caller's
        ''' variable at a different collection object. The Integer it returns is passed back
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex))
        End Function
        ''' <summary>
        ''' dest is ByVal here, unlike the ByRef dest of the setting and counter methods below. The
        ''' delegated method can fill the object the caller passed, but any replacement object
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DataObjectV31.Device.UserAuth.CTrackInfo _
                                           ) As DataObjectV31.Device.UserAuth.CTrackInfo
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.ConvertItem(source, dest))
        End Function
        '   2009/11/20 Add Start ------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting _
                                           , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting _
                                           ) As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so after the call the caller's variable may refer to an object
            ' assigned by the delegated method rather than the one passed in.
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.ConvertTrackSetting(source, dest))
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                           , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter _
                                           ) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            ' The type and size counter conversions also exist on CUser with identical signatures.
            ' These forward to the CTrack class of the target namespace, so changing one pair
            ' leaves the other untouched.
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.ConvertTypeCounter(source, dest))
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                   , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter _
                                   ) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CTrack.ConvertSizeCounter(source, dest))
        End Function
        '   End Add     --------------------------------------------------------------------------------------
    End Class
#End Region

#Region "CUser"
    ''' <summary>
    ''' Same shape as CTrack above, applied to user records and auth-user settings. Every method
    ''' forwards to DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.
    ''' </summary>
    Public Class CUser
        '=====================================
        '変換元：なし
        '変換先：なし
        '=====================================
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection) As DataObjectV31.Device.UserAuth.CUserInfoCollection
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' Same ByRef rule as CTrack.MoveCollection: the caller's destList variable may be
        ''' replaced. The returned Integer comes straight from the delegated method.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex))
        End Function
        ''' <summary>
        ''' dest is ByVal, so a replacement item can only come back through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo _
                                           , ByVal dest As DataObjectV31.Device.UserAuth.CUserInfo _
                                           ) As DataObjectV31.Device.UserAuth.CUserInfo
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.ConvertItem(source, dest))
        End Function
        '   2009/11/20 Add Start ------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
                                           , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting _
                                           ) As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so the caller's variable may be reassigned by the delegated method.
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.ConvertAuthUserSetting(source, dest))
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                           , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter _
                                           ) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            ' Routed to the CUser counter conversion, not the CTrack one, even though the
            ' parameter types are the same.
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.ConvertTypeCounter(source, dest))
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                   , ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter _
                                   ) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            Return (DataConvertV401.UnityToUnity.V401toV31.UserAuth.CUser.ConvertSizeCounter(source, dest))
        End Function
        '   End Add     --------------------------------------------------------------------------------------
    End Class
#End Region

End Namespace
