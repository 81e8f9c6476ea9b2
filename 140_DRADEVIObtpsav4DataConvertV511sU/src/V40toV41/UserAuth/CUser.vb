' Converts user-auth user data from the V40 object model to the V41 model by delegating every call
' to the method of the same name on DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.
' CreateCollection yields a new V41 list from a V40 list. MoveCollection writes into an existing
' list from a start index and returns a count. The item, auth-setting and counter converters map
' single objects. The methods keep no shared state, so they can be called in any order.
Namespace V40toV41.UserAuth
    Public Class CUser

#Region "CollectionÇÃïœä∑"
        ''' <summary>
        ''' CollectionÇÃïœä∑
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' The new V41 list comes entirely from the delegated CreateCollection; nothing is
            ' filtered or added here.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CollectionÇÃîΩòa
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList and intStartIndex are forwarded as received, and the delegated method's
            ' integer result is returned unchanged.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CUserInfo ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo _
                                  , ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo
            ' dest is ByVal in this wrapper, so a new object created by the delegated method
            ' reaches the caller only through the return value, never through the caller's
            ' variable.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CAuthUserSetting ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting _
                                                       , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            ' The auth user setting is converted entirely by the delegated method, whose result is
            ' returned.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function
#End Region

#Region "CTypeCounter ÇÃïœä∑(V4.0+)"
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
                                                     , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter conversion is the delegated method's result, with dest passed on as
            ' received.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
#End Region

#Region "CSizeCounter ÇÃïœä∑(V4.0+)"
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
                                                     , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same pass-through as the type counter above.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
#End Region
    End Class
End Namespace
