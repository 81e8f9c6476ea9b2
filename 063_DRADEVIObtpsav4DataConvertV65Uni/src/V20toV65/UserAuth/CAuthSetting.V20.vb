' Converts v2 user-authentication settings and Active Directory domain info to v6.5 through the
' v2.3 and v3.0 step converters. Nothing is passed as each intermediate destination, and the
' caller's dest goes only to the final step.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.common.Define

Namespace V20toV65.UserAuth
    Public Class CAuthSetting

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region
#Region "Public Methods"

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting,
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
            ' The earlier steps do not take IsMonochrome; only the v3.0-to-v6.5 conversion
            ' receives it, along with the caller's ByRef dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This method takes and returns a single domain-info object rather than a collection.
            ' It runs v2 to v2.3, then v2.3 to v3.0, then v3.0 to v6.5.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)

        End Function

#End Region
    End Class
End Namespace
