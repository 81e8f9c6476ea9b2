' Converts user-authentication data from the V401 objects into the objects of the v2 DataObject
' namespace by passing each call straight to the same-named method of
' UnityToUnity.V401toV20.UserAuth.CUser in the v4 DataConvertV401 library. The aliases read
' backwards: DataObjectV20 names the V401 source namespace, and DataObjectV11 names the v2
' destination. The class holds no fields, so its shared methods need no setup and can be called in
' any order.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401toV20.UserAuth
    Public Class CUser
#Region "Create Instance"

        ''' <summary>
        ''' The collection comes back from the forwarded CreateCollection as it is, so that method
        ''' decides how a null or empty sourceList is handled.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection) As DataObjectV11.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.CreateCollection(sourceList)
        End Function

#End Region

#Region "Move to"

        ''' <summary>
        ''' destList is ByRef, so if the forwarded call rebinds it, the caller sees the new
        ''' collection. The Integer result comes back unchanged from that call.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV11.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "Public Convert"

        ''' <summary>
        ''' dest is taken ByVal here, so this call never rebinds the caller's variable. Any new
        ''' object reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV11.Device.UserAuth.CUserInfo) As DataObjectV11.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.ConvertItem(source, dest)
        End Function

#End Region

#Region "Parameter Convertion"

        ''' <summary>
        ''' dest is ByRef here, unlike in ConvertItem, so a rebinding made by the forwarded call
        ''' reaches the caller's variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV11.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function


        ''' <summary>
        ''' The same ByRef pass-through as ConvertAuthUserSetting applies, for the type counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV11.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' The same ByRef pass-through applies, for the size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV11.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV11.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

#End Region


    End Class
End Namespace
