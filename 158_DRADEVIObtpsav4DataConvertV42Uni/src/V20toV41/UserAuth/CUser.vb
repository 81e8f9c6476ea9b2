Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports ConvDataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth

Namespace V20toV41.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            Return ConvDataConvertV41.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The start index and source list pass through untouched. The integer result is the
        ''' aliased method's own, and because destList is ByRef, a collection replaced by that call
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return ConvDataConvertV41.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here, so a new object assigned to it further down stays invisible to the
        ''' caller. Only the returned object is reliable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo
            Return ConvDataConvertV41.CUser.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            Return ConvDataConvertV41.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Return ConvDataConvertV41.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            Return ConvDataConvertV41.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
