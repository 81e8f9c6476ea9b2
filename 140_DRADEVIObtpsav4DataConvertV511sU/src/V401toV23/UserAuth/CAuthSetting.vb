' Converts V401 authentication settings into DataObjectV23 objects by forwarding each call to
' UnityToUnity.V401toV23.UserAuth.CAuthSetting. DataObjectV20 aliases the V401 source and
' DataObjectV11 the destination.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401toV23.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem"

        ''' <summary>
        ''' dest is ByRef, so a rebinding by the forwarded call reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV11.Device.UserAuth.CAuthSetting) As DataObjectV11.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Despite its name, this takes and returns a single CActiveDirectoryDomainInfo object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV11.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function

#End Region

    End Class
End Namespace
