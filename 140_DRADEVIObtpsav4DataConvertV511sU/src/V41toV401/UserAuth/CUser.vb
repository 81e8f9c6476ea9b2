' Converts user information from DataObjectV41 to DataObjectV401 at several levels: the user-info
' collection (built new or moved into an existing one), single user entries, and their auth
' setting, type-counter and size-counter parts. Every method passes its arguments unchanged to the
' same-named class in DataConvertV41.UnityToUnity.V41toV401.UserAuth and returns that result,
' keeping no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V41toV401.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and is passed through with intStartIndex, and the Integer returned
        ''' comes straight from the delegate.
        ''' </summary>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so the caller's variable cannot be rebound by this call. The
        ''' converted CUserInfo should be taken from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This converter and the two counter converters take dest ByRef and return the V401 object
        ''' built by the matching UnityToUnity method.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
