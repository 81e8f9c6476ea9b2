' Converts v2 user-authentication settings and Active Directory domain info into their V53 forms
' by passing each value through three converters in turn: V20toV23, then V23toV30, then V30toV53.
' The innermost call runs first, and each stage's return value becomes the next stage's source.
' Only the last stage receives the caller's dest, and for settings also the monochrome flag. The
' two earlier stages are given Nothing as their dest.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

Namespace V20toV53.UserAuth
Public Class CAuthSetting

#Region " Methods "

#Region " Public Shared Methods "

    '---Convert(1 object)---
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                        ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' IsMonochrome plays no part in the two earlier conversions and is used only by the
        ' V30toV53 step. An exception from any stage propagates out before the later stages run.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
                Nothing), _
                dest, _
                IsMonochrome)
    End Function

    '---Convert(1 collection)---
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        ' The order is the same as in ConvertItem but without a monochrome flag. The domain info
        ' that comes back is whatever the V30toV53 ConvertList returns for the forwarded dest.
        Return DataConvertV70.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList( _
                DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), _
                Nothing), _
                dest)
    End Function

#End Region

#End Region

End Class
End Namespace
