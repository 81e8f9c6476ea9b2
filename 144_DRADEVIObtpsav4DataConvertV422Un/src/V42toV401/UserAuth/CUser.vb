' Converts V42 user-authentication user records to V401: whole collections, a single user, and the
' authentication-user setting, type counter and size counter parameter objects. Each method passes
' its arguments unchanged to the same-named method in
' DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser and returns its result, so the conversion
' rules and any index handling live there. CreateCollection gives a fresh V401 collection, while
' MoveCollection adds into an existing one.
Namespace V42toV401.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Returns a new V401 collection; the caller's V42 collection is handed over as it is.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) _
        As DataObjectV401.Device.UserAuth.CUserInfoCollection
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move Data Entity
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection _
            , ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so the caller's variable can be reassigned; intStartIndex and the
            ' Integer result go through without checks here.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo _
            , ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo
            ' Unlike the other single-object methods here, dest is ByVal, so a reassignment made
            ' by the target method cannot reach the caller's variable; use the returned object.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Set Track Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef here, as in the counter methods below, and the converted setting is
            ' returned as well.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Type Counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,UserInfoCounter;</remarks>
        Public Shared Function ConvertTypeCounter( _
               ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
               , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Takes the same CTypeCounter types as CTrack.ConvertTypeCounter but goes to the CUser
            ' target method.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Size Counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,UserInfoCounter;</remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' Counterpart of ConvertTypeCounter for the CSizeCounter types, with the same ByRef
            ' dest and returned result.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
