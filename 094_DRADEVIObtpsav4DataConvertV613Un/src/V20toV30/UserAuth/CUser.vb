' Converts V20 user data, user collections and the auth-user-setting, type-counter and
' size-counter parameters into V30 objects. Each shared function first runs the V20-to-V23
' converter. It then hands the returned V23 object, with any destination the caller gave, to the
' V23-to-V30 converter and returns that result as is. Nothing is mapped or stored here, so changes
' to field translation belong in those two stages.
Namespace V20toV30.UserAuth
    '''<summary>
    ''' class convert for User
    '''</summary>
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V23 collection built from sourceList is the only input to the second stage.
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(listV23)
        End Function

        ''' <summary>
        ''' The first stage converts the entire sourceList with CreateCollection. The start index is
        ''' applied only when the second stage places the converted V23 items into destList, and its
        ''' Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(listV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the parameter converters below, so a replacement object made
        ''' by the final stage reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(srcV23, dest)
        End Function

        ''' <summary>
        ''' Auth-user settings and the two counters go through the same pair of stages, each calling
        ''' the user converter classes of those stages.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(srcV23, dest)
        End Function

        ''' <summary>
        ''' This takes the same parameter types as the track converter's ConvertTypeCounter but is
        ''' routed through the user classes of both stages, so changing one route does not change
        ''' the other.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, destV23)
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(srcV23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim srcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, destV23)
            ' dest is forwarded only after the V20-to-V23 conversion has finished.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(srcV23, dest)
        End Function
    End Class
End Namespace
